' A dashboard tile that shows one market index: its label on the left and its value, change and
' percentage change on the right, coloured by the direction of the change. The tile's identity is
' the index name kept in lblIndexName.Tag. Every lookup goes through
' gobjUtilityScript.gobjIndicesByName with that name trimmed and upper-cased. Value updates may
' come from any thread and are marshalled onto the UI thread by UpdateIndexControl. One font is
' shared by all tiles through a shared property and a shared event that each loaded tile
' subscribes to. Names that contain "/" get a reduced display and open no form or chart.
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports System.ComponentModel
Imports Vs2010Renderers.Controls
Imports Infrastructure

Public Class IndexInfoControl

    ''' <summary>
    ''' Reused for every value refresh of this tile and cleared at the start of each one, so no text
    ''' from a previous update carries over.
    ''' </summary>
    Private mobjStringBuilder As New System.Text.StringBuilder

    ''' <summary>
    ''' The index name used as the lookup key. It can differ from the visible label set through
    ''' IndiceNameText.
    ''' </summary>
    Public Property IndiceNameTag() As String
        Get
            Return Me.lblIndexName.Tag
        End Get
        Set(ByVal value As String)
            Me.lblIndexName.Tag = value
        End Set
    End Property
    Public Property IndiceNameText() As String
        Get
            Return Me.lblIndexName.Text
        End Get
        Set(ByVal value As String)
            Me.lblIndexName.Text = value
        End Set
    End Property
    Public Property IndiceNameValue() As String
        Get
            Return Me.lblIndexValue.Text
        End Get
        Set(ByVal value As String)
            Me.lblIndexValue.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Shared across every tile: each tile subscribes in its Load handler and unsubscribes when it
    ''' is removed.
    ''' </summary>
    Private Shared Event FontChanged()
    ''' <summary>
    ''' Default font for all tiles until IndicesFont is assigned.
    ''' </summary>
    Private Shared pobjFont As New Font("Verdana", 12, FontStyle.Bold)
    ''' <summary>
    ''' A Nothing value is ignored. Any other value replaces the shared font and raises FontChanged,
    ''' so every tile that has loaded restyles itself at once.
    ''' </summary>
    Public Shared WriteOnly Property IndicesFont() As Font
        Set(ByVal value As Font)
            If Not value Is Nothing Then
                pobjFont = value
                RaiseEvent FontChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Set each time the context menu opens. It stays 0 when no index market watch matches this
    ''' tile's label.
    ''' </summary>
    Private Property MarketWatchID() As Integer

    ''' <summary>
    ''' A double-click on either label opens the indices form for this tile's name, except for names
    ''' containing "/".
    ''' </summary>
    Private Sub lblIndexValue_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndexName.DoubleClick, lblIndexValue.DoubleClick
        If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
        Else
            OpenIndiceFormByName(lblIndexName.Tag.ToString())
        End If
    End Sub
    Private Sub lblIndexName_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblIndexName.MouseClick
        ' A left click on the name offers the other indices to show in this tile.
        If e.Button = MouseButtons.Left Then ShowIndexPopUp(lblIndexName, e.Location, IndiceNameTag)
    End Sub
    Private Sub lblIndexValue_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndexValue.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub lblIndexValue_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndexValue.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the alert form for this index. The alert key is "69^" followed by the index id. An
    ''' existing alert for the id is opened for editing; otherwise the form starts in add mode with
    ''' that key. Nothing happens if the name is not in the lookup.
    ''' </summary>
    Private Sub mntAddAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddAlert.Click

        If gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper) Is Nothing Then
            Return
        End If

        Dim lstrIndexID As String = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper), UtilitiesHelper.Indices).Id
        Dim lstrKey As String = CStr(69) & "^" & lstrIndexID

        Dim lfrmAlerts As New frmUserAlerts

        ' CInt requires the index id to be numeric here.
        If gobjUserAlertController.IndicesColl().Contains(CInt(lstrIndexID)) Then
            lfrmAlerts.UserAlertId = gobjUserAlertController.GetAlertID_FromKey(lstrKey)
        Else
            lfrmAlerts.UserAlertId = Constants.General.ADD_MODE
            lfrmAlerts.Key = lstrKey
        End If
        If gblnMDIChild Then lfrmAlerts.Owner = Me.ParentForm
        lfrmAlerts.Show()



    End Sub
    Private Sub mntRemoveIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRemoveIndex.Click
        Try
            ' The tile leaves its parent before anything else. The shared FontChanged handler is
            ' then detached, because a shared event keeps a reference to every subscriber and
            ' would go on restyling the removed tile.
            Me.Parent.Controls.Remove(Me)
            RemoveHandler FontChanged, AddressOf MyFontChanged
            If (IndiceNameTag Is Nothing) Then
                Return
            End If
            If gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper) Is Nothing Then
                Return
            End If
            ' Four separate lookups of the same entry supply the id, segment, source and name that
            ' go into the close message.
            Dim strID As String = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper), UtilitiesHelper.Indices).Id
            Dim strSegment As String = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper), UtilitiesHelper.Indices).Segment
            Dim strSource As String = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper), UtilitiesHelper.Indices).Source
            Dim strName As String = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim.ToUpper), UtilitiesHelper.Indices).Name

            ' Message layout is CLOSECONCISEINDEX|userId|loginKey|id^source^segment^name. Any
            ' exception in this handler is logged.
            SendMessagesOverSocket("CLOSECONCISEINDEX|" & gobjUtilityLoginDetails.UserId & _
                                   "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & strID & "^" & strSource & "^" & strSegment & "^" & strName)
            ' Settings are saved after the server has been told, so the stored layout no longer
            ' includes this tile.
            SaveSettings()
        Catch ex As Exception
            Logger.WriteLog("Error in removing index control." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the first index market watch whose name matches the tile's visible label, not its tag,
    ''' ignoring case and surrounding spaces. The "open market watch" item is shown only when a
    ''' match exists.
    ''' </summary>
    Private Sub cmRemoveCntrl_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmRemoveCntrl.Opening
        MarketWatchID = 0
        For Each lobjMW As ZALRORO.LocalMarketWatch.MarketWatch In gobjIndexMarketWatchColl
            If lobjMW.Name.Trim().ToUpper = IndiceNameText.Trim.ToUpper Then
                MarketWatchID = lobjMW.Id
                Exit For
            End If
        Next
        If MarketWatchID = 0 Then
            mntOpenMW.Visible = False
        Else
            mntOpenMW.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Depends on MarketWatchID having been set when the menu opened. Opening the menu again for
    ''' another tile changes the target.
    ''' </summary>
    Private Sub mntOpenMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenMW.Click
        If MarketWatchID = 0 Then Exit Sub
        Dim lobjMW As ZALRORO.LocalMarketWatch.MarketWatch = gobjIndexMarketWatchColl.MarketWatch(MarketWatchID)
        If Not lobjMW Is Nothing Then
            Dim lfrmMW As New frmListMarketWatch
            lfrmMW.OpenMarketWatch(lobjMW.Id, lobjMW.Name, True)
            lfrmMW = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Shows the chart for this index as a modal dialog. The global chart reference is replaced by
    ''' a new form each time.
    ''' </summary>
    Private Sub mntOpenChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenChart.Click
        If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
            Exit Sub
        End If
        Dim lstrIndiceName As String
        lstrIndiceName = lblIndexName.Tag.ToString()
        If lstrIndiceName Is Nothing OrElse lstrIndiceName.Trim() = "" Then Return
        If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then
            Dim lobjIndice As Utilities.UtilitiesHelper.Indices = gobjUtilityScript.gobjIndicesByName(lstrIndiceName.Trim.ToUpper)
            If Not lobjIndice Is Nothing Then
                Try
                    If Not gobjfrmIndicesChart Is Nothing Then
                        gobjfrmIndicesChart = Nothing
                    End If
                    gobjfrmIndicesChart = New frmIndicesChart

                    gobjfrmIndicesChart.SetFormDetails()
                    gobjfrmIndicesChart.ShowInTaskbar = False
                    gobjfrmIndicesChart.WindowState = FormWindowState.Normal
                    gobjfrmIndicesChart.Indice = lobjIndice
                    gobjfrmIndicesChart.ShowDialog()

                Catch ex As Exception
                    Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
                    Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' The technical chart is opened with a key of the form "id^source^0".
    ''' </summary>
    Private Sub mntOpenTechnicalChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenTechnicalChart.Click
        If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
            Exit Sub
        End If
        Dim lstrIndiceName As String
        lstrIndiceName = lblIndexName.Tag.ToString()
        If lstrIndiceName Is Nothing OrElse lstrIndiceName.Trim() = "" Then Return
        If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then
            Dim lobjIndice As Utilities.UtilitiesHelper.Indices = gobjUtilityScript.gobjIndicesByName(lstrIndiceName.Trim.ToUpper)
            If Not lobjIndice Is Nothing Then
                Try
                    OpenChartWindow(lobjIndice.Id & "^" & lobjIndice.Source & "^0")
                Catch ex As Exception
                    Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
                    Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only one indices form is kept in gobjfrmIndices. Any form already open is closed and
    ''' replaced. The new form's grid double-click is wired to this tile's GridItemDoubleClick, so
    ''' the tile that opened the form handles rows double-clicked in it.
    ''' </summary>
    Private Sub OpenIndiceFormByName(ByVal pstrIndiceName As String)
        If pstrIndiceName Is Nothing OrElse pstrIndiceName.Trim() = "" Then Return
        If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then
            Dim lobjIndice As Utilities.UtilitiesHelper.Indices = gobjUtilityScript.gobjIndicesByName(pstrIndiceName.Trim.ToUpper)
            If Not lobjIndice Is Nothing Then
                Try
                    If Not gobjfrmIndices Is Nothing Then
                        gobjfrmIndices.Close()
                        gobjfrmIndices = Nothing
                    End If
                    gobjfrmIndices = New frmIndices
                    gobjfrmIndices.ShowInTaskbar = False
                    gobjfrmIndices.WindowState = FormWindowState.Normal
                    gobjfrmIndices.Indice = lobjIndice
                    ' In MDI mode the main MDI form becomes the owner, so the window stays with
                    ' the main window.
                    If gblnMDIChild Then
                        If gobjfrmIndices.Owner Is Nothing Then
                            gobjfrmIndices.Owner = gfrmMDIMain
                        End If
                    End If

                    gobjfrmIndices.SetFormDetails()


                    AddHandler gobjfrmIndices.ctlIndices.GridItemDoubleClicked, AddressOf GridItemDoubleClick

                    gobjfrmIndices.Show()
                Catch ex As Exception
                    Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
                    Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the index collection first, so the captions carry current values. It then builds
    ''' one menu item per name in gobjSortedIndicesByName, in that sorted order. Each item records
    ''' the control it was opened from. The menu becomes that control's context menu and appears at
    ''' the click position; no menu is shown when the list is empty.
    ''' </summary>
    Private Sub ShowIndexPopUp(ByVal pobjControl As Control, ByVal pobjPosition As Point, ByVal pstrDefaultIndiceName As String)
        gfrmMDIMain.RefreshIndicesCollection()
        Dim objContextMenu As New Vs2010ContextMenu
        If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then
            For lint As Integer = 0 To gobjSortedIndicesByName.Count - 1
                Dim lobjIndice As Utilities.UtilitiesHelper.Indices = gobjUtilityScript.gobjIndicesByName(CStr(gobjSortedIndicesByName(lint)).Trim.ToUpper)
                Dim lobjSubMenuItem As ToolStripMenuItem = Nothing
                lobjSubMenuItem = New IndiceContextMenuItem(lobjIndice, pobjControl)
                objContextMenu.Items.Add(lobjSubMenuItem)
                If Not lobjSubMenuItem Is Nothing Then
                    If lobjIndice.Name.Trim.ToUpper = pstrDefaultIndiceName.Trim.ToUpper Then
                    End If
                    AddHandler lobjSubMenuItem.Click, AddressOf IndiceMenuItemClick
                End If
            Next
            If objContextMenu.Items.Count > 0 Then
                pobjControl.ContextMenuStrip = Nothing
                pobjControl.ContextMenuStrip = objContextMenu
                pobjControl.ContextMenuStrip.Show(pobjControl, pobjPosition)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Switches the tile to the chosen index. The source control gets the label as its Text and the
    ''' name as its Tag. UpdateIndexControl(Nothing) then reads the new Tag and fills in the value.
    ''' </summary>
    Public Sub IndiceMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not sender Is Nothing Then
            Dim objSender As IndiceContextMenuItem = CType(sender, IndiceContextMenuItem)
            Dim lobjParentControl As Control = objSender.MenuParent
            If Not lobjParentControl Is Nothing Then
                lobjParentControl.Text = objSender.Indice.Label
                lobjParentControl.Tag = objSender.Indice.Name
            End If
            UpdateIndexControl(Nothing)
        End If
    End Sub
    Private Delegate Sub del_UpdateIndexControl(ByVal pobjIndice As UtilitiesHelper.Indices)
    ''' <summary>
    ''' Called with a specific index, this only updates the tile whose Tag matches that index's
    ''' name, so one update can be offered to every tile. Called with Nothing, it refreshes from the
    ''' tile's own Tag. From a non-UI thread it posts itself with BeginInvoke and polls every 5 ms
    ''' until done, so the caller returns only after the labels have changed.
    ''' </summary>
    Public Sub UpdateIndexControl(ByVal pobjIndice As UtilitiesHelper.Indices)
        If Me.InvokeRequired Then
            Dim MI As IAsyncResult
            MI = Me.BeginInvoke(New del_UpdateIndexControl(AddressOf UpdateIndexControl), New Object() {pobjIndice})
            While Not MI.IsCompleted : System.Threading.Thread.Sleep(5) : End While
            Me.EndInvoke(MI)
        Else
            Control.CheckForIllegalCrossThreadCalls = False
            Dim lstrIndexName As String = String.Empty
            ' An empty Tag keeps the ToString calls below from failing. An empty name then ends
            ' the method without changing anything.
            If lblIndexName.Tag Is Nothing Then
                lblIndexName.Tag = ""
            End If
            If Not pobjIndice Is Nothing Then
                lstrIndexName = pobjIndice.Name.Trim.ToUpper
            Else
                lstrIndexName = lblIndexName.Tag.ToString().Trim.ToUpper
            End If
            If (lstrIndexName Is Nothing) OrElse (lstrIndexName.Trim.Length = 0) Then Return
            If (Not gobjUtilityScript.gobjIndicesByName Is Nothing) AndAlso lstrIndexName = lblIndexName.Tag.ToString().Trim.ToUpper Then
                Dim lobjIndex As Indices = gobjUtilityScript.gobjIndicesByName(lstrIndexName.Trim.ToUpper())
                If Not lobjIndex Is Nothing Then
                    ' The label is filled only when empty, so text set by IndiceMenuItemClick or
                    ' IndiceNameText is kept. The ampersand is doubled so it shows literally
                    ' instead of marking a mnemonic.
                    If String.IsNullOrEmpty(lblIndexName.Text) Then
                        lblIndexName.Text = lobjIndex.Label.Replace("&", "&&")
                    End If
                    lblIndexValue.SuspendLayout()
                    ' Names containing "/" show only the bare value, always on green.
                    If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
                        lblIndexValue.Text = lobjIndex.Value
                        lblIndexValue.BackColor = Color.Green
                        lblIndexValue.ResumeLayout()
                    Else
                        Dim lstrPercentageChangeValue As String
                        Try
                            mobjStringBuilder.Clear()
                            mobjStringBuilder.Append(lobjIndex.Value)
                            mobjStringBuilder.Append(" (")
                            mobjStringBuilder.Append(lobjIndex.ChangeValue)
                            mobjStringBuilder.Append(")")

                            ' A percentage is added only when both strings are non-empty and both
                            ' parse to non-zero decimals. It is never added for ids 100 and 101 in
                            ' the ZALVITRO currency segment. A non-numeric value makes CDec throw, and
                            ' the Catch falls back to plain text.
                            If lobjIndex.ChangeValue.Trim.Length > 0 AndAlso _
                                lobjIndex.Value.Trim.Length > 0 AndAlso _
                                CDec(lobjIndex.ChangeValue) <> 0 AndAlso CDec(lobjIndex.Value) <> 0 AndAlso _
                                (lobjIndex.Source <> Constants.General.EX_ZALVITRO_VALUE OrElse _
                                 lobjIndex.Segment <> Constants.General.MKT_CURRENCY_VALUE OrElse _
                                 (CDbl(lobjIndex.Id) <> 100 AndAlso CDbl(lobjIndex.Id) <> 101)) Then

                                mobjStringBuilder.Append(" [")
                                ' The change is expressed against the previous value, which is
                                ' value minus change. For example, value 1050 with change 50 gives
                                ' 50 / (1050 − 50) × 100 = 5, passed to the formatter with 2 as
                                ' the precision. If value equals change the decimal division
                                ' throws, and the Catch below shows plain text.
                                lstrPercentageChangeValue = CDec(lobjIndex.ChangeValue) / (CDec(lobjIndex.Value) - CDec(lobjIndex.ChangeValue)) * 100
                                mobjStringBuilder.Append(Utilities.UtilityValidateChar.GetExactPrecisionWithoutRounding(lstrPercentageChangeValue, 2))
                                mobjStringBuilder.Append("%] ")
                            Else
                                ' Without a percentage the text still ends in a space, for example
                                ' "1050 (0) ".
                                mobjStringBuilder.Append(" ")
                            End If
                            lblIndexValue.Text = mobjStringBuilder.ToString()
                        Catch ex As Exception
                            Logger.WriteLog("Error while calculating change % in IndexInfoControl.")
                            ' The fallback text omits the percentage and puts spaces inside the
                            ' parentheses.
                            lblIndexValue.Text = lobjIndex.Value & " ( " & lobjIndex.ChangeValue & " )"
                        End Try
                        ' Text that does not parse leaves the change at 0, which counts as
                        ' non-negative. Zero and positive changes colour the value and the right
                        ' panel dark green; negative changes colour them red.
                        Dim ldblChangeValue As Double = 0
                        Double.TryParse(lobjIndex.ChangeValue, ldblChangeValue)
                        If ldblChangeValue >= 0 Then
                            lblIndexValue.BackColor = Color.DarkGreen
                            SplitContainer1.Panel2.BackColor = Color.DarkGreen
                        Else
                            lblIndexValue.BackColor = Color.Red
                            SplitContainer1.Panel2.BackColor = Color.Red
                        End If
                        lblIndexValue.ResumeLayout()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes a broadcast message to the shared indices form, but only while that form exists and
    ''' is visible.
    ''' </summary>
    Public Sub UpdateIndexForms(ByVal pstrBroadCastMsg As String)
        If Not gobjfrmIndices Is Nothing AndAlso gobjfrmIndices.Visible = True Then
            gobjfrmIndices.MessageArrived(pstrBroadCastMsg)
        End If
    End Sub

    ''' <summary>
    ''' Applies the shared font and sets the height to the label height plus 5 × (font size / 6). At
    ''' the default size of 12 that adds 10 pixels. The Load handler is also where the tile
    ''' subscribes to FontChanged, and mntRemoveIndex_Click undoes that subscription.
    ''' </summary>
    Private Sub IndexInfoControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.SuspendLayout()
            lblIndexValue.Font = IndexInfoControl.pobjFont
            lblIndexValue.Visible = True
            lblIndexName.Font = IndexInfoControl.pobjFont
            Me.Height = CInt(lblIndexValue.Height + 5 * (IndexInfoControl.pobjFont.Size / 6))

            AddHandler FontChanged, AddressOf MyFontChanged
            Me.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in fetching Indices Font from config file.")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same height formula as Load, so a tile restyled later is sized exactly like a newly
    ''' loaded one.
    ''' </summary>
    Private Sub MyFontChanged()
        lblIndexValue.Font = pobjFont
        lblIndexName.Font = pobjFont
        Me.Height = CInt(lblIndexValue.Height + 5 * (pobjFont.Size / 6))
    End Sub
    ''' <summary>
    ''' Invalidate marks the control for repaint, and Refresh paints it immediately instead of
    ''' waiting for the message loop.
    ''' </summary>
    Private Sub Application_Do()
        Me.Invalidate()
        Me.Refresh()
    End Sub
    Private Sub SetNameBackGroundOnValuesChanged(ByVal pblnIsUp As Boolean)
    End Sub

#Region "DragDrop Related Events"

    ''' <summary>
    ''' Takes WPF mouse arguments rather than WinForms ones. It guards against a missing Tag before
    ''' opening the indices form, which the WinForms double-click handler does not.
    ''' </summary>
    Private Sub OnMouse_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        If lblIndexName.Tag Is Nothing OrElse lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
            Exit Sub
        End If
        OpenIndiceFormByName(lblIndexName.Tag.ToString())
    End Sub
    ''' <summary>
    ''' Looks the index up by the visible label text, not by the Tag. The drag payload is the string
    ''' "INDEX|" followed by the index key, offered as a move.
    ''' </summary>
    Private Sub OnMouse_Down(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Dim objIndice As Indices
        objIndice = gobjUtilityScript.gobjIndicesByName(lblIndexName.Text)
        If objIndice Is Nothing Then Exit Sub

        Dim strName As String = "INDEX|" & objIndice.Key
        DoDragDrop(strName, DragDropEffects.Move)
    End Sub

#End Region

    ''' <summary>
    ''' Reads the index name from column 0 of the double-clicked row in the shared indices form and
    ''' shows that index's chart as a modal dialog. Negative rows and blank names are ignored. The
    ''' outer Try also catches failures while reading the grid.
    ''' </summary>
    Private Sub GridItemDoubleClick(ByVal Row As Integer, ByVal col As Integer)
        Try
            Dim lstrIndiceName As String
            If Not (gobjfrmIndices Is Nothing) AndAlso Row >= 0 Then
                lstrIndiceName = gobjfrmIndices.ctlIndices.GetCellData(Row, 0)
                If lstrIndiceName = "" Then
                    Return
                End If

                Dim lobjIndice As Utilities.UtilitiesHelper.Indices = gobjUtilityScript.gobjIndicesByName(lstrIndiceName.Trim.ToUpper)
                If Not lobjIndice Is Nothing Then
                    Try
                        If Not gobjfrmIndicesChart Is Nothing Then
                            gobjfrmIndicesChart = Nothing
                        End If
                        gobjfrmIndicesChart = New frmIndicesChart
                        gobjfrmIndicesChart.ShowInTaskbar = False
                        gobjfrmIndicesChart.WindowState = FormWindowState.Normal
                        gobjfrmIndicesChart.Indice = lobjIndice
                        gobjfrmIndicesChart.ShowDialog()

                    Catch ex As Exception
                        Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
                        Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
                    End Try
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In GridItemDoubleClick : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A menu entry that carries its index and the control the popup was opened for. Names
    ''' containing "/" are captioned "label [ value ]". Other names get "label [ value ( change )
    ''' ]", with any ampersand doubled so it shows literally. A Nothing index leaves the caption
    ''' empty.
    ''' </summary>
    Friend Class IndiceContextMenuItem
        Inherits ToolStripMenuItem
        Private mobjIndice As Indices
        Private mobjParent As Control
        Public Sub New(ByVal pobjIndice As Indices, ByVal pobjControl As Control)
            MyBase.New()
            mobjIndice = pobjIndice
            If Not mobjIndice Is Nothing Then
                If pobjIndice.Name.Trim.IndexOf("/") > -1 Then
                    Me.Text = mobjIndice.Label & " [ " & mobjIndice.Value & " ] "
                Else
                    If mobjIndice.Label.Contains("&") Then
                        Me.Text = mobjIndice.Label.Replace("&", "&&") & " [ " & mobjIndice.Value & " ( " & mobjIndice.ChangeValue & " ) ] "
                    Else
                        Me.Text = mobjIndice.Label & " [ " & mobjIndice.Value & " ( " & mobjIndice.ChangeValue & " ) ] "
                    End If
                End If
            End If
            mobjParent = pobjControl
        End Sub
        Public Property Indice() As Indices
            Get
                Return mobjIndice
            End Get
            Set(ByVal value As Indices)
                mobjIndice = value
            End Set
        End Property
        Public ReadOnly Property MenuParent() As Control
            Get
                Return mobjParent
            End Get
        End Property
    End Class

End Class
