' Hosts up to four frmMultiLegMW watches side by side, each embedded in its own panel and picked
' from a matching combo box whose index 0 is a blank "no watch" entry. Picking a watch goes
' through CloseMarketWatch for whatever the pane held and OpenMarketWatch for the new one. Both
' scan and update the shared gfrmMarketWatch list and the gintNoOfMWOpen counter. Any other pane
' already showing the picked id is then reset to blank. Pane sizes and chosen names are saved to a
' per-user text file on close and read back on load, before the saved names go into the combos.
Imports System.IO
Imports CommonDialog
Imports GUI
Imports Constants
Imports Utilities
Imports Infrastructure

Public Class frmMultipleMW

    ''' <summary>
    ''' One embedded watch form per pane; each is set from the return value of OpenMarketWatch,
    ''' since that method receives this reference ByVal and cannot replace it.
    ''' </summary>
    Private mobjFrmMultiLegMW1 As frmMultiLegMW
    Private mobjFrmMultiLegMW2 As frmMultiLegMW
    Private mobjFrmMultiLegMW3 As frmMultiLegMW
    Private mobjFrmMultiLegMW4 As frmMultiLegMW
    ''' <summary>
    ''' Id of the watch shown in each pane; False converts to 0, and 0 means the pane is empty. The
    ''' selection handlers compare these four to stop one id showing in two panes.
    ''' </summary>
    Private mintcurrMW1 As Integer = False
    Private mintcurrMW2 As Integer = False
    Private mintcurrMW3 As Integer = False
    Private mintcurrMW4 As Integer = False
    ''' <summary>
    ''' Kept under Application.StartupPath\&lt;UserId&gt;, so each login restores its own layout.
    ''' </summary>
    Private Const MWsSIZEFILE As String = "MWsSizeInMultipleMW.txt"
    ''' <summary>
    ''' Combo text per pane: captured on close for SaveMwsSize, and filled by RestoreMWsSize before
    ''' Load copies it into the combos.
    ''' </summary>
    Private mstrMWinPnl1 As String = ""
    Private mstrMWinPnl2 As String = ""
    Private mstrMWinPnl3 As String = ""
    Private mstrMWinPnl4 As String = ""
    ''' <summary>
    ''' Win32 SetParent from user32.
    ''' </summary>
    Public Declare Auto Function SetParent Lib "user32" _
       (ByVal hWndChild As IntPtr, _
       ByVal nWndPArent As IntPtr) As Integer


    Private Sub frmMultipleMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillMarketWatchCombo()
        cmbMW1.Focus()
        gfrmMDIMain.ShowHideMsgPnl()

        ' Runs after FillMarketWatchCombo so the combos already hold their items when the saved
        ' names are written into their Text.
        RestoreMWsSize()
        cmbMW1.Text = mstrMWinPnl1
        cmbMW2.Text = mstrMWinPnl2
        cmbMW3.Text = mstrMWinPnl3
        cmbMW4.Text = mstrMWinPnl4
    End Sub

    Private Sub frmMultipleMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Embedded watches forward their KeyDown here (see OpenMarketWatch), so Escape pressed
        ' inside a watch is swallowed. Every other key, including Escape on this form itself, goes
        ' to the MDI parent's handler.
        If e.KeyCode = Keys.Escape AndAlso sender.GetType Is GetType(frmMultiLegMW) Then
            'do nothing
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    Private Sub frmMultipleMW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        cmbMW1.Focus()
    End Sub

    Private Sub frmMultipleMW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' The combo text must be copied into the fields before SaveMwsSize, which writes the
            ' fields rather than reading the combos.
            mstrMWinPnl1 = cmbMW1.Text
            mstrMWinPnl2 = cmbMW2.Text
            mstrMWinPnl3 = cmbMW3.Text
            mstrMWinPnl4 = cmbMW4.Text
            SaveMwsSize()

            ' Each embedded watch is closed through CloseMW and the reference dropped; an
            ' exception in any step skips the remaining panes and is only logged.
            If Not mobjFrmMultiLegMW1 Is Nothing Then
                mobjFrmMultiLegMW1.CloseMW()
                mobjFrmMultiLegMW1 = Nothing
            End If

            If Not mobjFrmMultiLegMW2 Is Nothing Then
                mobjFrmMultiLegMW2.CloseMW()
                mobjFrmMultiLegMW2 = Nothing
            End If

            If Not mobjFrmMultiLegMW3 Is Nothing Then
                mobjFrmMultiLegMW3.CloseMW()
                mobjFrmMultiLegMW3 = Nothing
            End If

            If Not mobjFrmMultiLegMW4 Is Nothing Then
                mobjFrmMultiLegMW4.CloseMW()
                mobjFrmMultiLegMW4 = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while closing Multiple MW form " + ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Reads the three-line layout file: a header line that is skipped, a sizes line and a names
    ''' line. A missing file leaves the designer sizes and empty names.
    ''' </summary>
    Private Sub RestoreMWsSize()
        Dim pstrBODBKFilePath As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & MWsSIZEFILE
        If (File.Exists(pstrBODBKFilePath)) Then
            Dim objFS As FileStream = Nothing
            Dim pobjStrmReader As StreamReader = Nothing
            Try
                ' Clears attributes such as read-only before opening.
                File.SetAttributes(pstrBODBKFilePath, FileAttributes.Normal)
                objFS = File.Open(pstrBODBKFilePath, FileMode.Open, FileAccess.Read)
                pobjStrmReader = New StreamReader(objFS)
                Dim pstrReadLn As String = pobjStrmReader.ReadLine()
                ' The first ReadLine only consumes the header written by SaveMwsSize. If the file
                ' has fewer lines, ReadLine returns Nothing, Trim throws, and the Catch logs it,
                ' keeping whatever was already applied.
                pstrReadLn = pobjStrmReader.ReadLine()
                If pstrReadLn.Trim <> "" Then
                    ' Sizes line is four "width,height" pairs split by "|". For example
                    ' "300,200|400,250|..." makes pnlMW1 300x200 and pnl1 300 wide, and pnlMW2
                    ' 400x250. A short or non-numeric line throws partway, in CInt or on the
                    ' index, leaving earlier panels resized.
                    Dim pArr1() As String = pstrReadLn.Split("|")
                    Dim pArrMW1() As String = pArr1(0).Split(",")
                    pnl1.Width = CInt(pArrMW1(0))
                    pnlMW1.Size = New Size(CInt(pArrMW1(0)), CInt(pArrMW1(1)))
                    Dim pArrMW2() As String = pArr1(1).Split(",")
                    pnlMW2.Size = New Size(CInt(pArrMW2(0)), CInt(pArrMW2(1)))
                    Dim pArrMW3() As String = pArr1(2).Split(",")
                    pnlMW3.Size = New Size(CInt(pArrMW3(0)), CInt(pArrMW3(1)))
                    Dim pArrMW4() As String = pArr1(3).Split(",")
                    pnlMW4.Size = New Size(CInt(pArrMW4(0)), CInt(pArrMW4(1)))
                    pArr1 = Nothing
                    pArrMW1 = Nothing
                End If
                pstrReadLn = pobjStrmReader.ReadLine()
                If pstrReadLn.Trim <> "" Then
                    ' Names line holds four entries split by "|"; blank entries are kept, so an
                    ' empty pane restores as an empty combo.
                    Dim pMWNames() As String = pstrReadLn.Split("|")
                    mstrMWinPnl1 = pMWNames(0)
                    mstrMWinPnl2 = pMWNames(1)
                    mstrMWinPnl3 = pMWNames(2)
                    mstrMWinPnl4 = pMWNames(3)
                End If
                pobjStrmReader.Close()
                objFS.Close()
                pobjStrmReader = Nothing
                objFS = Nothing
            Catch ex As Exception
                Logger.WriteLog("Error:While restoring MWs Size in Multiple MWs form " + ex.Message.ToString())
            Finally
                If Not pobjStrmReader Is Nothing Then pobjStrmReader.Close()
                If Not objFS Is Nothing Then objFS.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deleting first and then opening with FileMode.Append makes Append create a fresh file, so
    ''' the result is always exactly the three lines RestoreMWsSize expects.
    ''' </summary>
    Private Sub SaveMwsSize()
        'create MwsSize file and write MWs Size in it
        Dim pstrFilePath As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & MWsSIZEFILE
        Try
            If File.Exists(pstrFilePath) Then
                File.Delete(pstrFilePath)
            End If
            Dim objFS As FileStream = New FileStream(pstrFilePath, FileMode.Append, FileAccess.Write)
            Dim objStreamWriter As StreamWriter = New StreamWriter(objFS)
            ' Header line; RestoreMWsSize skips it without checking its content.
            objStreamWriter.WriteLine("MW1|MW2|MW3|MW4")
            objStreamWriter.WriteLine(pnlMW1.Size.Width & "," & pnlMW1.Size.Height & "|" & pnlMW1.Size.Width & "," & pnlMW2.Size.Height & "|" & pnlMW3.Size.Width & "," & pnlMW3.Size.Height & "|" & pnlMW4.Size.Width & "," & pnlMW4.Size.Height)
            objStreamWriter.WriteLine(mstrMWinPnl1 & "|" & mstrMWinPnl2 & "|" & mstrMWinPnl3 & "|" & mstrMWinPnl4)

            objStreamWriter.Flush()
            objStreamWriter.Close()
            objFS.Close()
            objStreamWriter = Nothing
            objFS = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while creating MWsSizeInMultipleMW.txt file: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refills all four combos with the same list, then puts a blank entry at index 0, which every
    ''' handler in this form treats as "no watch".
    ''' </summary>
    Public Sub FillMarketWatchCombo()
        Try
            cmbMW1.Items.Clear()
            cmbMW2.Items.Clear()
            cmbMW3.Items.Clear()
            cmbMW4.Items.Clear()
            Dim count As Integer
            ' The limit counts every entry walked, not only the ones added. With
            ' gintNumberOfMarketWatch = 3, only the first three entries of gobjMarketWatchColl are
            ' considered, and any of them whose Type is not 1 uses up a slot without appearing.
            For Each objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
                count = count + 1
                If count > gintNumberOfMarketWatch Then
                    Exit For
                End If
                If objMarketWatch.Type = 1 Then
                    cmbMW1.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                    cmbMW2.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                    cmbMW3.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                    cmbMW4.Items.Add(New ComboBoxItem(objMarketWatch.Id, objMarketWatch.Name))
                End If
            Next
            ' The blank entry is added only when at least one watch was listed, so an empty combo
            ' stays empty with no selection. Setting index 0 on the cleared list fires
            ' SelectedIndexChanged, which zeroes the pane's id.
            If cmbMW1.Items.Count > 0 Then
                cmbMW1.Items.Insert(0, "")
                cmbMW1.SelectedIndex = 0
            End If

            If cmbMW2.Items.Count > 0 Then
                cmbMW2.Items.Insert(0, "")
                cmbMW2.SelectedIndex = 0
            End If
            If cmbMW3.Items.Count > 0 Then
                cmbMW3.Items.Insert(0, "")
                cmbMW3.SelectedIndex = 0
            End If
            If cmbMW4.Items.Count > 0 Then
                cmbMW4.Items.Insert(0, "")
                cmbMW4.SelectedIndex = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Filling MW Combo in Multiple MW form " + ex.Message.ToString())
        End Try


    End Sub

    ''' <summary>
    ''' Index 0 only zeroes the pane id here; the embedded form is closed by btnMW1Close_Click or by
    ''' another pane taking over the id.
    ''' </summary>
    Private Sub cmbMW1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW1.SelectedIndexChanged
        If cmbMW1.SelectedIndex = 0 Then
            mintcurrMW1 = 0
        Else
            ' Closes the watch this pane held; on success CloseMarketWatch also sets mintcurrMW1
            ' to 0 through ByRef.
            If CloseMarketWatch(mintcurrMW1) = True Then
                mobjFrmMultiLegMW1 = Nothing
            End If
            ' OpenMarketWatch sets mintcurrMW1 to the new id through ByRef and returns the form,
            ' or Nothing when it fails or the open limit is reached.
            mobjFrmMultiLegMW1 = OpenMarketWatch(DirectCast(cmbMW1.SelectedItem, ComboBoxItem).MarketWatchId, cmbMW1.Text, mobjFrmMultiLegMW1, pnlMW1, mintcurrMW1)
            If Not mobjFrmMultiLegMW1 Is Nothing Then
                mobjFrmMultiLegMW1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                ' OpenMarketWatch has already closed any other copy of this id, so a pane that
                ' showed it is just set back to blank. That fires its own handler and zeroes its
                ' id.
                If mintcurrMW1 = mintcurrMW2 Then
                    cmbMW2.SelectedIndex = 0
                End If
                If mintcurrMW1 = mintcurrMW3 Then
                    cmbMW3.SelectedIndex = 0
                End If
                If mintcurrMW1 = mintcurrMW4 Then
                    cmbMW4.SelectedIndex = 0
                End If
            End If

        End If


    End Sub

    Private Sub cmbMW2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW2.SelectedIndexChanged
        If cmbMW2.SelectedIndex = 0 Then
            mintcurrMW2 = 0
        Else
            ' Same close, open and clear-duplicates sequence as pane 1, against pane 2's fields
            ' and panel.
            If CloseMarketWatch(mintcurrMW2) = True Then
                mobjFrmMultiLegMW2 = Nothing
            End If
            mobjFrmMultiLegMW2 = OpenMarketWatch(DirectCast(cmbMW2.SelectedItem, ComboBoxItem).MarketWatchId, cmbMW2.Text, mobjFrmMultiLegMW2, pnlMW2, mintcurrMW2)
            If Not mobjFrmMultiLegMW2 Is Nothing Then
                mobjFrmMultiLegMW2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                If mintcurrMW2 = mintcurrMW1 Then
                    cmbMW1.SelectedIndex = 0
                End If
                If mintcurrMW2 = mintcurrMW3 Then
                    cmbMW3.SelectedIndex = 0
                End If
                If mintcurrMW2 = mintcurrMW4 Then
                    cmbMW4.SelectedIndex = 0
                End If
            End If

        End If


    End Sub

    Private Sub cmbMW3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW3.SelectedIndexChanged

        If cmbMW3.SelectedIndex = 0 Then
            mintcurrMW3 = 0
        Else
            ' Same close, open and clear-duplicates sequence as pane 1, against pane 3's fields
            ' and panel.
            If CloseMarketWatch(mintcurrMW3) = True Then
                mobjFrmMultiLegMW3 = Nothing
            End If
            mobjFrmMultiLegMW3 = OpenMarketWatch(DirectCast(cmbMW3.SelectedItem, ComboBoxItem).MarketWatchId, cmbMW3.Text, mobjFrmMultiLegMW3, pnlMW3, mintcurrMW3)
            If Not mobjFrmMultiLegMW3 Is Nothing Then
                mobjFrmMultiLegMW3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                If mintcurrMW3 = mintcurrMW1 Then
                    cmbMW1.SelectedIndex = 0
                End If
                If mintcurrMW3 = mintcurrMW2 Then
                    cmbMW2.SelectedIndex = 0
                End If
                If mintcurrMW3 = mintcurrMW4 Then
                    cmbMW4.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub cmbMW4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW4.SelectedIndexChanged
        If cmbMW4.SelectedIndex = 0 Then
            mintcurrMW4 = 0
        Else
            ' Same close, open and clear-duplicates sequence as pane 1, against pane 4's fields
            ' and panel.
            If CloseMarketWatch(mintcurrMW4) = True Then
                mobjFrmMultiLegMW4 = Nothing
            End If
            mobjFrmMultiLegMW4 = OpenMarketWatch(DirectCast(cmbMW4.SelectedItem, ComboBoxItem).MarketWatchId, cmbMW4.Text, mobjFrmMultiLegMW4, pnlMW4, mintcurrMW4)
            If Not mobjFrmMultiLegMW4 Is Nothing Then
                mobjFrmMultiLegMW4.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                If mintcurrMW4 = mintcurrMW1 Then
                    cmbMW1.SelectedIndex = 0
                End If
                If mintcurrMW4 = mintcurrMW2 Then
                    cmbMW2.SelectedIndex = 0
                End If
                If mintcurrMW4 = mintcurrMW3 Then
                    cmbMW3.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub btnMW1Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW1Close.Click
        ' Nothing to close when the pane is already blank.
        If cmbMW1.SelectedIndex = 0 Then
            Exit Sub
        End If
        ' CloseMarketWatch zeroes mintcurrMW1; resetting the combo then fires the selection
        ' handler, which takes the index 0 branch.
        CloseMarketWatch(mintcurrMW1)
        cmbMW1.SelectedIndex = 0

    End Sub

    Private Sub btnMW2Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW2Close.Click
        If cmbMW2.SelectedIndex = 0 Then
            Exit Sub
        End If
        CloseMarketWatch(mintcurrMW2)
        cmbMW2.SelectedIndex = 0
    End Sub

    Private Sub btnMW3Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW3Close.Click
        If cmbMW3.SelectedIndex = 0 Then
            Exit Sub
        End If
        CloseMarketWatch(mintcurrMW3)
        cmbMW3.SelectedIndex = 0
    End Sub

    Private Sub btnMW4Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW4Close.Click
        If cmbMW4.SelectedIndex = 0 Then
            Exit Sub
        End If
        CloseMarketWatch(mintcurrMW4)
        cmbMW4.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Closes and unlists the first gfrmMarketWatch entry whose MarketWatchId equals pintMWId, then
    ''' sets pintMWId to 0 and returns True. Returns False, leaving the id unchanged, when nothing
    ''' matches or an exception is logged.
    ''' </summary>
    Public Function CloseMarketWatch(ByRef pintMWId As Integer) As Boolean
        Dim pblnRetval As Boolean = False
        Dim iCount As Integer = False

        Try
            ' Removing the match changes the list under the loop, which is why Exit For follows
            ' straight after.
            For pintIndex As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch(pintIndex) Is Nothing Then
                    If gfrmMarketWatch(pintIndex).MarketWatchId = pintMWId Then
                        Dim lobjWatch As frmMultiLegMW = gfrmMarketWatch(pintIndex)
                        lobjWatch.CloseMW()
                        ' The watch's Closed handler takes a loaded watch off the list itself.
                        gfrmMarketWatch.Remove(lobjWatch)
                        pintMWId = 0
                        pblnRetval = True
                        Exit For
                    End If
                    ' Counts non-null entries that did not match and stops once the count reaches
                    ' gintNoOfMWOpen. For example, with gintNoOfMWOpen = 2 and entries A, B, C,
                    ' only A and B are checked.
                    iCount = iCount + 1
                End If
                If iCount = gintNoOfMWOpen Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error: While Closing Previously Open MW in Multiple MW Screen " + ex.Message.ToString())
        End Try
        Return pblnRetval
    End Function

    ''' <summary>
    ''' Opens watch pintNewMarketwatchId inside pobjPnl, registers it in gfrmMarketWatch and
    ''' gintNoOfMWOpen, sets pintCurrMWID, and returns the form. Returns Nothing if the open limit
    ''' is hit or an exception is logged.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, ByVal pobjname As frmMultiLegMW, ByVal pobjPnl As System.Windows.Forms.Panel, ByRef pintCurrMWID As Integer) As GUI.cmpForm
        Try
            Dim pblnRetVal As Boolean = True
            Dim iCount As Integer = False


            ' Any live watch already carrying the new id is closed and unlisted first, so the id
            ' moves to this pane. The scan skips disposed entries and uses the same gintNoOfMWOpen
            ' cut-off as CloseMarketWatch.
            For pintIndex As Integer = 0 To gfrmMarketWatch.Count - 1

                If Not gfrmMarketWatch(pintIndex) Is Nothing Then
                    If Not gfrmMarketWatch(pintIndex).IsDisposed Then
                        If gfrmMarketWatch(pintIndex).MarketWatchId = pintNewMarketwatchId Then
                            Dim lobjWatch As frmMultiLegMW = gfrmMarketWatch(pintIndex)
                            lobjWatch.CloseMW()
                            ' The watch's Closed handler takes a loaded watch off the list itself.
                            gfrmMarketWatch.Remove(lobjWatch)
                            pblnRetVal = True
                            Exit For
                        End If
                    End If
                    iCount = iCount + 1
                End If
                If iCount = gintNoOfMWOpen Then
                    Exit For
                End If
            Next

            ' pblnRetVal starts True and is only ever set True, so this block runs whether or not
            ' a match was found above.
            If pblnRetVal Then
                ' Checked after the scan above, so a watch that was just closed no longer counts
                ' towards the limit.
                If IsMaxNoOfOpenMWsLimitReached() Then
                    CommonDialog.MyMessage.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " MarketWatch", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Function
                End If

                ' pobjname is a ByVal copy, so the new form reaches the caller only through the
                ' Return below.
                pobjname = New frmMultiLegMW
                pobjname.MarketWatchId = pintNewMarketwatchId
                pobjname.Text = pstrNewMarketName
                ' Embeds the form in the panel as a child control filling it, before Show so the
                ' form first appears inside the pane.
                pobjname.TopLevel = False
                pobjPnl.Controls.Add(pobjname)
                pobjname.Dock = DockStyle.Fill
                ' Sends the watch's keys to this form's KeyDown handler, which then sees a
                ' frmMultiLegMW sender.
                AddHandler pobjname.KeyDown, AddressOf frmMultipleMW_KeyDown
                pobjname.Location = New System.Drawing.Point(0, 0)
                pobjname.WindowState = FormWindowState.Maximized
                pobjname.MaximizeBox = False
                pobjname.SetMultiFrmOnwer = Me
                pobjname.AutoScroll = True
                ' Set before Show and loading, so the Catch below resets it if any later step
                ' throws.
                pintCurrMWID = pintNewMarketwatchId
                pobjname.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                pobjname.Show()
                ' A form inside a panel is never activated here, and a watch draws its cells only
                ' while active.
                pobjname.ctlMarketWatchControl.IsActive = True
                pobjname.LoadMultiLegMW(pintNewMarketwatchId)
                pobjname.RefreshColorSettings()

                ' Listing the form and bumping the counter come last, so a failed open is never
                ' counted.
                gfrmMarketWatch.Add(pobjname)
                gintNoOfMWOpen = gintNoOfMWOpen + 1
                Return pobjname

            End If

        Catch ex As Exception
            Logger.WriteLog("Error while opening MW in Multiple MW form " + ex.Message.ToString())
            ' Disposes the new form only if it never reached gfrmMarketWatch, and clears the
            ' caller's id. A form already listed is left alone.
            If Not pobjname Is Nothing AndAlso pobjname.MarketWatchId = pintNewMarketwatchId AndAlso Not gfrmMarketWatch.Contains(pobjname) Then
                pobjname.Dispose()
                pintCurrMWID = 0
            End If
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' A limit of 0 or less means no limit. Otherwise, for example, a limit of 5 with 5 live
    ''' watches returns True and blocks the open.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim pintNoOfMWsOpen As Integer = GetNumberOfOpenMWs()

        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then
            'if value in DB is 0 then it is infinity
            Return False
        Else

            If pintNoOfMWsOpen < MAX_NO_OF_MARKET_WATCHES_OPEN Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Counts live entries directly in gfrmMarketWatch (non-null and not disposed) instead of
    ''' relying on gintNoOfMWOpen.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim pintCount As Integer = 0
        Try
            For pintIndex As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch(pintIndex) Is Nothing Then
                    If Not gfrmMarketWatch(pintIndex).IsDisposed Then
                        pintCount += 1
                    End If
                End If
            Next
            Return pintCount
        Catch ex As Exception
            Logger.WriteLog(" Error in GetNumberOfOpenMWs in  : " & ex.Message)
        End Try
        Return pintCount
    End Function

    ''' <summary>
    ''' Blanks every pane whose current id equals pintMWID. Each reset fires that pane's selection
    ''' handler, which zeroes its id.
    ''' </summary>
    Public Sub ResetMWComboSelInd(ByVal pintMWID As Integer)

        If pintMWID = mintcurrMW1 Then
            cmbMW1.SelectedIndex = 0
        End If
        If pintMWID = mintcurrMW2 Then
            cmbMW2.SelectedIndex = 0
        End If
        If pintMWID = mintcurrMW3 Then
            cmbMW3.SelectedIndex = 0
        End If
        If pintMWID = mintcurrMW4 Then
            cmbMW4.SelectedIndex = 0
        End If
    End Sub

    Private Sub pnlMW1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW1.Resize
        ' Skips panes with no live embedded watch, including a form that was closed but still
        ' referenced.
        If Not mobjFrmMultiLegMW1 Is Nothing AndAlso Not mobjFrmMultiLegMW1.IsDisposed Then
        Else
            Exit Sub
        End If
        ' Toggling Normal and then Maximized makes the maximized child re-fit the panel's new
        ' size. The form is hidden during the toggle so the intermediate Normal size is not drawn.
        mobjFrmMultiLegMW1.Visible = False
        mobjFrmMultiLegMW1.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW1.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW1.Visible = True
    End Sub

    Private Sub pnlMW2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW2.Resize
        If Not mobjFrmMultiLegMW2 Is Nothing AndAlso Not mobjFrmMultiLegMW2.IsDisposed Then
        Else
            Exit Sub
        End If
        ' Same re-fit as pane 1 for pane 2's watch.
        mobjFrmMultiLegMW2.Visible = False
        mobjFrmMultiLegMW2.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW2.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW2.Visible = True
    End Sub

    Private Sub pnlMW3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW3.Resize
        If Not mobjFrmMultiLegMW3 Is Nothing AndAlso Not mobjFrmMultiLegMW3.IsDisposed Then
        Else
            Exit Sub
        End If
        ' Same re-fit as pane 1 for pane 3's watch.
        mobjFrmMultiLegMW3.Visible = False
        mobjFrmMultiLegMW3.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW3.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW3.Visible = True
    End Sub

    Private Sub pnlMW4_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW4.Resize
        If Not mobjFrmMultiLegMW4 Is Nothing AndAlso Not mobjFrmMultiLegMW4.IsDisposed Then
        Else
            Exit Sub
        End If
        ' Same re-fit as pane 1 for pane 4's watch.
        mobjFrmMultiLegMW4.Visible = False
        mobjFrmMultiLegMW4.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW4.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW4.Visible = True
    End Sub

End Class
