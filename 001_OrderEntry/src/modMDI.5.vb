' Shared helpers for the MDI trading shell: reflection over constant string fields, string-array
' helpers, focus routing, popup cycling, market watch windows, message boxes and startup checks.
' Every focus request goes through Putfocus, which uses the active MDI child and then the main
' form when given a zero handle. Popup cycling relies on shared globals: gfrmPopupWinColl keyed by
' form name with each form's Tag holding a tab position, gintActivePopUpTabIndex as the highest
' position, and gstrActivePopupWin as the name of the popup last focused. isTopmostFormVisible in
' reset mode renumbers those Tags from 1 to n and sets the highest position, which is the range
' ShiftBetweenPopupWindows walks.
#Region "Imports"
Imports System.Configuration
Imports System.Threading
Imports Utilities.UtilitiesHelper
Imports GUI
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection
Imports CommonDialog.MyMessage
Imports ContractSelector
Imports MultiLegMW
Imports Infrastructure
Imports Ticker
Imports SocketConnection
Imports MyColorConfiguration
Imports ExportData
Imports ZALRORO
Imports System.Runtime.InteropServices
Imports Constants

#End Region

#Region "Module"
Partial Module modMDI
#Region "Public Variables"


#End Region

#Region "Public shared Function"

    ''' <summary>
    ''' Returns the array of Fields in specifed class. Class should follow the dotnet convention Namespace.ClassName.
    ''' </summary>
    ''' <param name="pstrAssemblyClassName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFieldNames(pstrAssemblyClassName As String) As String()
        Dim oCurrentAssembly As Assembly
        Dim arrNames() As String
        Dim oField As FieldInfo
        Dim arrFields As FieldInfo()
        Dim i As Integer

        ' The assembly name is the text before the first dot, so for "Abc.Def" assembly "Abc" is
        ' loaded and type "Abc.Def" is looked up in it. The full name must resolve there, because
        ' GetType returns Nothing for an unknown type and the next call needs a type.
        oCurrentAssembly = Assembly.Load(pstrAssemblyClassName.Split(".").GetValue(0))
        Dim oCurrentType As Type = oCurrentAssembly.GetType(pstrAssemblyClassName)
        ' Values are read later with GetValue(Nothing), which needs no instance only for Shared or
        ' Const fields, so the named class is expected to hold static string fields.
        arrFields = oCurrentType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.Static)
        ReDim arrNames(arrFields.Length - 1) 'Maximum Length, used as allocation place

        i = 0
        For Each oField In arrFields
            ' Fields whose names start with NUMBER or SERVLET are left out, and every other
            ' field's value is cast to String, so each kept field must hold a string.
            If Not (oField.Name.StartsWith("NUMBER") OrElse oField.Name.StartsWith("SERVLET")) Then
                arrNames(i) = CType(oField.GetValue(Nothing), String)
                i += 1
            End If
        Next
        ' The array is cut down to the count of kept fields; when none is kept, i is 0 and the
        ' upper bound becomes -1, which gives a zero-length array.
        If i >= 0 Then
            ReDim Preserve arrNames(i - 1)
            Return arrNames
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends the suffix to each element in place through the ByRef array and returns True. For
    ''' example, {"A","B"} with "_X" becomes {"A_X","B_X"}. A Nothing array fails when its Length is
    ''' read.
    ''' </summary>
    Public Function ConcatinateStringToArrayName(ByRef parrStringArray() As String, ByVal pstrStringValue As String) As Boolean
        Dim intSearch As Integer
        Dim intLastIndex As Integer

        intLastIndex = parrStringArray.Length
        intLastIndex -= 1
        For intSearch = 0 To intLastIndex
            parrStringArray(intSearch) += pstrStringValue
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends parrWithArray to the end of parrFillArray. A fill array that is Nothing or has two
    ''' or fewer items counts as empty, so copying starts at index 0 over its old items. Example:
    ''' fill of length 3 and source of length 4 gives upper bound 6, and indexes 3 to 6 receive
    ''' source items 0 to 3. Both exit paths return False.
    ''' </summary>
    Public Function FillArrayWithArray(ByRef parrFillArray() As String, ByVal parrWithArray() As String) As Boolean
        Dim intFillArrLastIndex As Integer
        Dim intWithArrLength As Integer
        Dim intSearch As Integer
        Dim intSizingFillArr As Integer

        If parrFillArray Is Nothing Then
            intFillArrLastIndex = 0
        ElseIf parrFillArray.Length > 2 Then
            intFillArrLastIndex = parrFillArray.Length
        Else
            intFillArrLastIndex = 0
        End If

        ' A source array with two or fewer items leaves parrFillArray untouched.
        If parrWithArray.Length > 2 Then
            intWithArrLength = parrWithArray.Length
        Else
            intWithArrLength = 0
            Return False
        End If

        intSizingFillArr = (intFillArrLastIndex + intWithArrLength) - 1

        ReDim Preserve parrFillArray(intSizingFillArr)

        For intSearch = intFillArrLastIndex To intSizingFillArr
            parrFillArray(intSearch) = parrWithArray(intSearch - intFillArrLastIndex)
        Next

        Return False
    End Function

    ''' <summary>
    ''' A nonzero handle is focused as given; a zero handle falls back to the active MDI child if it
    ''' is visible and has a handle, and otherwise to the main form. No result is assigned, so the
    ''' function returns IntPtr.Zero.
    ''' </summary>
    Function Putfocus(ByVal hwnd As IntPtr) As IntPtr
        If hwnd <> IntPtr.Zero Then
            SetFocusOrFocusControl(hwnd)
        Else
            ' This branch needs gfrmMDIMain to be set.
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso _
               gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso _
               gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then

                SetFocusOrFocusControl(gfrmMDIMain.ActiveMdiChild.Handle)
            Else
                SetFocusOrFocusControl(gfrmMDIMain.Handle)
            End If
        End If
    End Function

    ''' <summary>
    ''' user32's SetFocus; where user32 has none (Mono), the form or control of that handle takes
    ''' the focus.
    ''' </summary>
    Private Sub SetFocusOrFocusControl(ByVal hwnd As IntPtr)
        Try
            ' Only a missing entry point falls back to the managed path; any other exception
            ' reaches the caller.
            Putfocus_Main(hwnd)
        Catch ex As EntryPointNotFoundException
            ' FromHandle returns Nothing for a handle that belongs to no managed control, and then
            ' nothing gets focus.
            Dim lobjControl As Control = Control.FromHandle(hwnd)
            If lobjControl IsNot Nothing Then lobjControl.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Picks the same target as Putfocus does for a zero handle. It does nothing before the main
    ''' form exists, and it swallows every error.
    ''' </summary>
    Public Sub activateFormOnALTTAB()
        Try
            If gfrmMDIMain IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso _
                  gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso _
                  gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    Putfocus(gfrmMDIMain.Handle)
                End If
            End If

        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' First tries the popups in gfrmSwitchPopupWinColl, newest first. If none qualifies, it cycles
    ''' through the tabbed popups, then scans the main form's owned forms, and finally falls back to
    ''' the active MDI child or the main form. Every branch that focuses a popup leaves early, so
    ''' the final fallback runs only when none did. Nothing happens when gfrmSwitchPopupWinColl is
    ''' Nothing.
    ''' </summary>
    Public Sub ShiftBetweenPopupWindowsOnEscape(Optional ByVal pblnCalledFrmPOPUP As Boolean = False)

        ' This function was added newly to focus vissible popup's on ESCAPE click when focus will be on scrip/FOE
        Dim oPopup As cmpForm
        Dim oItr As Short
        Dim oListPopupWinColl As List(Of cmpForm)
        Dim isMovedFocusOnPopup As Boolean = False

        'Here we have used gfrmSwitchPopupWinColl coz we want to focus the portfolio/orders/trade positions 
        'popups on escape.But Grab analysis/MBP popups are not added to gfrmSwitchPopupWinColl so
        'even they are open,we can't focus them on escape.
        If gfrmSwitchPopupWinColl IsNot Nothing Then

            'In this loop we have putted focus on top most available popup of switch seq.
            oListPopupWinColl = New List(Of cmpForm)
            ' The switch collection is copied before reversing, so its shared order stays
            ' unchanged and the last added popup is tried first.
            oListPopupWinColl.AddRange(gfrmSwitchPopupWinColl)
            oListPopupWinColl.Reverse()
            For Each oPopup In oListPopupWinColl

                'Grab analysis window is handled in different popup order function,so we excluded it here.
                If oPopup IsNot My.Forms.frmGrabAnalysis Then
                    If oPopup IsNot Nothing AndAlso oPopup.ToString <> "frmExchangeTime" AndAlso oPopup.Visible = True AndAlso _
                       oPopup.Handle <> IntPtr.Zero Then
                        ' Records the focused popup's Name so that later tab cycling starts from
                        ' it.
                        Putfocus(oPopup.Handle)
                        isMovedFocusOnPopup = True
                        gstrActivePopupWin = oPopup.Name
                        Exit Sub
                    End If
                End If
            Next

            ' Its Boolean result is not used here; the owned-forms scan below runs next in this
            ' path.
            ShiftBetweenPopupWindows(pblnCalledFrmPOPUP)
            If isMovedFocusOnPopup = False Then
                ' Here we checked the falgExistpopup coz if all popup windows are closed,all the gfrmSwitchPopupWinColl(s) items
                ' would also be disposed hence  falgExistpopup variable will remian false & we wont do anything in the function call above 
                ' loop & after the looping we set the ACTIVEPOPUP window to blank string ""

                For oItr = 0 To gfrmMDIMain.OwnedForms.Length - 1
                    If gfrmMDIMain.OwnedForms(oItr) IsNot Nothing AndAlso gfrmMDIMain.OwnedForms(oItr).Visible = True AndAlso _
                                        gfrmMDIMain.OwnedForms(oItr).Handle <> IntPtr.Zero Then

                        'Here we have to set focus to the Subsequent Popup,We open priviously,i.e. next before this UP is opened first.
                        'SO find out the 'CHILD UP' and 'Already open' UP`s diiferent
                        'If IF SO set focus to the NEXTY to the last opened oUP if exist

                        If gfrmMDIMain.OwnedForms(oItr).Text <> "Indices Board" Then
                            If Not gfrmMDIMain.OwnedForms(oItr).Text = "Message Board" Then
                                If gfrmSwitchPopupWinColl IsNot Nothing Then
                                    If gfrmSwitchPopupWinColl.Count > 0 Then
                                        ' An owned form qualifies only if it is also in the switch
                                        ' collection and is not one of the three named forms. When
                                        ' it does not qualify, the fast order panel and then the
                                        ' floating order window are tried, and the first visible
                                        ' one ends the method.
                                        If Not (gfrmMDIMain.OwnedForms(oItr).Name = "frmFastOrderEntryPanel" OrElse gfrmMDIMain.OwnedForms(oItr).Name = "frmExchangeTime" OrElse gfrmMDIMain.OwnedForms(oItr).Name = "frmScripAdd") AndAlso gfrmSwitchPopupWinColl.Contains(gfrmMDIMain.OwnedForms(oItr)) Then

                                            Putfocus(gfrmMDIMain.OwnedForms(oItr).Handle)
                                            isMovedFocusOnPopup = True
                                            Exit Sub
                                        ElseIf gobjFastOrderPanel IsNot Nothing AndAlso gobjFastOrderPanel.Visible = True AndAlso _
                                            gobjFastOrderPanel.Handle <> IntPtr.Zero Then
                                            ' The fast order panel takes focus through
                                            ' Control.Focus instead of Putfocus.
                                            gobjFastOrderPanel.Focus()
                                            Exit Sub
                                        ElseIf gfrmFloatingOrder IsNot Nothing AndAlso gfrmFloatingOrder.Visible = True AndAlso _
                                            gfrmFloatingOrder.Handle <> IntPtr.Zero Then
                                            Call Putfocus(gfrmFloatingOrder.Handle)
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' No popup was focused, so the active popup name is cleared and the next tab cycle
                ' starts again at position 1.
                gstrActivePopupWin = ""
            End If
            ' Last fallback, reached only when no earlier branch left the method.
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso _
               gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso _
               gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then

                Logger.WriteLog("Putting focus on gfrmMDIMain.ActiveMdiChild " & gfrmMDIMain.ActiveMdiChild.Name)
                Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
            Else
                Logger.WriteLog("Putting focus on gfrmMDIMain " & gfrmMDIMain.Name)
                Putfocus(gfrmMDIMain.Handle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the next popup by Tag position. When called from a popup, the target is the
    ''' position after the active popup's Tag; otherwise it is position 1. It returns True when a
    ''' visible popup was seen and False otherwise, including on any exception.
    ''' </summary>
    Public Function ShiftBetweenPopupWindows(Optional ByVal pblnCalledFrmPOPUP As Boolean = False) As Boolean
        Dim frmObject As String
        Dim strFormName As String
        Dim strFormNameInLoop As String
        Dim intTabIndexToShift As Integer
        Dim blnFocusSet As Boolean
        Dim blnIsThereAnyVisiblePopup As Boolean = False

        Try
            blnIsThereAnyVisiblePopup = False
            blnFocusSet = False
            intTabIndexToShift = 0

            If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                If pblnCalledFrmPOPUP Then
                    If gstrActivePopupWin <> "" Then
                        ' Tag is an Object and is added to late-bound. If gstrActivePopupWin is
                        ' not a key in the collection, the lookup fails and the Catch returns
                        ' False.
                        intTabIndexToShift = DirectCast(gfrmPopupWinColl(gstrActivePopupWin), cmpForm).Tag + 1
                    Else
                        intTabIndexToShift = gintActivePopUpTabIndex
                    End If
                    ' Going past the last position wraps around. With gintActivePopUpTabIndex 3
                    ' and an active popup at Tag 3, the target becomes 4, so the popup with Tag 1
                    ' is focused; with only one popup, focus goes back to the MDI child or the
                    ' main form.
                    If intTabIndexToShift > gintActivePopUpTabIndex Then
                        If gfrmMDIMain.ActiveMdiChild IsNot Nothing Then
                            For Each frmObject In gfrmPopupWinColl.Keys
                                If DirectCast(gfrmPopupWinColl(frmObject), cmpForm).Tag = 1 Then
                                    gstrActivePopupWin = DirectCast(gfrmPopupWinColl(frmObject), cmpForm).Name
                                    If gfrmPopupWinColl(frmObject) IsNot Nothing AndAlso _
                                       DirectCast(gfrmPopupWinColl(frmObject), cmpForm).Visible = True AndAlso _
                                       DirectCast(gfrmPopupWinColl(frmObject), cmpForm).Handle <> IntPtr.Zero Then
                                        Putfocus(DirectCast(gfrmPopupWinColl(frmObject), cmpForm).Handle)
                                    End If
                                End If
                            Next
                            If gfrmPopupWinColl.Count = 1 Then
                                gstrActivePopupWin = ""
                                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso _
                                   gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso _
                                   gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then

                                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                Else
                                    Putfocus(gfrmMDIMain.Handle)
                                End If
                            End If
                            ShiftBetweenPopupWindows = False
                            Exit Function
                        Else
                            ' With no active MDI child, the wrap restarts the search at position 1
                            ' instead of leaving.
                            intTabIndexToShift = 1
                        End If
                    End If
                Else
                    intTabIndexToShift = 1
                End If
                ' Forms are matched on their Tag, which holds a tab position from 1 to
                ' gintActivePopUpTabIndex. Hashtable key order is unrelated to opening order, so
                ' position comes only from Tag.
                For Each strFormNameInLoop In gfrmPopupWinColl.Keys
                    ' These lists and the Order, Trade, Net Position and market-by-price windows
                    ' are skipped while gblnFocusMWfrmBks is set; the second pass below repeats
                    ' the same list.
                    If strFormNameInLoop = "frmExchangeTime" OrElse _
                         strFormNameInLoop = "frmGrabAnalysis" OrElse _
                         strFormNameInLoop = "frmListOrders" OrElse _
                         strFormNameInLoop = "frmListTrades" OrElse _
                         strFormNameInLoop = "frmListNetPosition" OrElse _
                         strFormNameInLoop = "frmMarketByPrice" OrElse _
                         strFormNameInLoop = "frmCombinedMBP" Then
                        If gblnFocusMWfrmBks Then
                            GoTo SkipPopup
                        End If
                    End If
                    If DirectCast(gfrmPopupWinColl(strFormNameInLoop), cmpForm).Visible Then
                        blnIsThereAnyVisiblePopup = True
                        ' When called from a popup, the popup that is already active is passed
                        ' over, so focus really moves.
                        If DirectCast(gfrmPopupWinColl(strFormNameInLoop), cmpForm).Tag = intTabIndexToShift AndAlso (strFormNameInLoop <> gstrActivePopupWin OrElse Not pblnCalledFrmPOPUP) Then
                            If DirectCast(gfrmPopupWinColl(strFormNameInLoop), cmpForm).Handle <> IntPtr.Zero Then
                                Putfocus(DirectCast(gfrmPopupWinColl(strFormNameInLoop), cmpForm).Handle)
                                gstrActivePopupWin = strFormNameInLoop
                                blnFocusSet = True
                                blnIsThereAnyVisiblePopup = True
                            Else
                                ' A matching popup with no window handle sends focus to the main
                                ' form, and the search stops.
                                Putfocus(gfrmMDIMain.Handle)
                            End If
                            Exit For
                        End If
                    Else
                        ' A hidden popup at the target position moves the target on by one. Past
                        ' the last position, a call from a popup returns focus to the MDI child or
                        ' the main form and gives False, while any other call wraps to position 1.
                        If DirectCast(gfrmPopupWinColl(strFormNameInLoop), cmpForm).Tag = intTabIndexToShift Then
                            intTabIndexToShift = intTabIndexToShift + 1
                            If intTabIndexToShift > gintActivePopUpTabIndex Then
                                If pblnCalledFrmPOPUP Then
                                    If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso _
                                       gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso _
                                       gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then

                                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                    Else
                                        Putfocus(gfrmMDIMain.Handle)
                                    End If
                                    ShiftBetweenPopupWindows = False
                                    Exit Function
                                Else
                                    intTabIndexToShift = 1
                                End If
                            End If
                            blnFocusSet = False
                        End If
                    End If
SkipPopup:
                Next
                ' Key order is arbitrary, so after the target advances, a form with that Tag may
                ' already have been passed; this second pass looks again and uses Activate rather
                ' than Putfocus.
                If blnFocusSet = False Then
                    For Each strFormName In gfrmPopupWinColl.Keys
                        If strFormName = "frmExchangeTime" OrElse _
                             strFormName = "frmGrabAnalysis" OrElse _
                             strFormName = "frmListOrders" OrElse _
                             strFormName = "frmListTrades" OrElse _
                             strFormName = "frmListNetPosition" OrElse _
                             strFormName = "frmMarketByPrice" OrElse _
                             strFormName = "frmCombinedMBP" Then
                            If gblnFocusMWfrmBks Then
                                GoTo SkipPopup2
                            End If
                        End If
                        If DirectCast(gfrmPopupWinColl(strFormName), cmpForm).Visible AndAlso _
                           DirectCast(gfrmPopupWinColl(strFormName), cmpForm).Tag = intTabIndexToShift AndAlso _
                           (strFormName <> gstrActivePopupWin OrElse Not pblnCalledFrmPOPUP) Then
                            DirectCast(gfrmPopupWinColl(strFormName), cmpForm).Activate()
                            gstrActivePopupWin = strFormName
                            blnFocusSet = True
                            blnIsThereAnyVisiblePopup = True
                            Exit For
                        End If
SkipPopup2:
                    Next
                End If
                ' Called from the main window with visible popups but no match, the current active
                ' popup is brought to the front again.
                If blnIsThereAnyVisiblePopup AndAlso Not blnFocusSet AndAlso Not pblnCalledFrmPOPUP AndAlso gstrActivePopupWin <> "" Then
                    DirectCast(gfrmPopupWinColl(gstrActivePopupWin), cmpForm).Activate()
                    blnFocusSet = True
                End If
            End If
            ' The result reports whether a visible popup was seen, not whether focus moved.
            ShiftBetweenPopupWindows = blnIsThereAnyVisiblePopup
        Catch objException As Exception
            ShiftBetweenPopupWindows = False
        End Try
    End Function
    ''' <summary>
    ''' Only top-level forms are matched: owned forms first, then MDI children, then the main form.
    ''' The handle of an inner control, or any call before the main form exists, gives "Unknown".
    ''' </summary>
    Public Function GetControlNameFromHandle(ByVal plngHandler As IntPtr) As String

        Dim frm As Form

        If gfrmMDIMain IsNot Nothing Then

            For Each frm In gfrmMDIMain.OwnedForms
                If frm.Handle = plngHandler Then
                    Return frm.Name
                End If
            Next

            For Each frm In gfrmMDIMain.MdiChildren
                If frm.Handle = plngHandler Then
                    Return frm.Name
                End If
            Next

            If gfrmMDIMain.Handle = plngHandler Then
                Return gfrmMDIMain.Name
            End If
        End If
        Return "Unknown"
    End Function

    ''' <summary>
    ''' Checks for visibility of popup which occupies highest Tab Index
    ''' </summary>
    ''' <param name="pblnResetTags"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function isTopmostFormVisible(Optional ByVal pblnResetTags As Boolean = False) As Boolean
        ' In check mode, returns True as soon as any popup not on the exclusion list is visible,
        ' whatever its Tag. In reset mode, it numbers the Tag of each such popup 1, 2, 3 in key
        ' order, visible or not, and returns False.
        Dim strFormObject As String
        isTopmostFormVisible = False

        Dim oTabIndex As Short = 0
        If (gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0) Then
            For Each strFormObject In gfrmPopupWinColl.Keys
                'Following block of codes exlcudes the grabanalysis,mbp from the tab order.
                'Following code is present in shifting of popups.If this is changed in shifting popup function
                'make changes here so that to be in sync with each other
                If strFormObject = "frmGrabAnalysis" OrElse strFormObject = "frmListOrders" OrElse _
                    strFormObject = "frmListTrades" OrElse strFormObject = "frmListNetPosition" OrElse _
                    strFormObject = "frmMarketByPrice" OrElse strFormObject = "frmCombinedMBP" Then
                    ' Excluded forms are not counted and keep their old Tag. frmExchangeTime is
                    ' not on this list, so it is counted and numbered here.
                    Continue For
                Else
                    If DirectCast(gfrmPopupWinColl(strFormObject), cmpForm).Visible Then
                        If Not pblnResetTags Then
                            isTopmostFormVisible = True
                            Exit For
                        End If
                    End If
                    If pblnResetTags Then
                        oTabIndex = oTabIndex + 1
                        DirectCast(gfrmPopupWinColl(strFormObject), cmpForm).Tag = oTabIndex
                    End If
                End If
            Next
        End If
        ' In reset mode the result is always False, and gintActivePopUpTabIndex becomes n, for
        ' example 3 when three popups were renumbered.
        If pblnResetTags Then
            gintActivePopUpTabIndex = oTabIndex
        End If
    End Function
#End Region

#Region "Utility Functions"

    ''' <summary>
    ''' Refreshes colors on each live market watch window. Slots that are Nothing or disposed are
    ''' skipped, and the loop stops after gintNoOfMWOpen live windows. Any exception ends the loop
    ''' silently, so later windows keep their old colors.
    ''' </summary>
    Public Sub SetMarketWatchColorSettings()
        Dim intLoopIndex As Integer
        Dim intCounter As Integer
        Dim objMultiLegMW As frmMultiLegMW
        Try
            intCounter = 0
            For intLoopIndex = 0 To gfrmMarketWatch.Count - 1

                ' Only slots that are set and not disposed are refreshed and counted toward
                ' gintNoOfMWOpen.
                If gfrmMarketWatch(intLoopIndex) IsNot Nothing AndAlso Not gfrmMarketWatch(intLoopIndex).IsDisposed Then ' check if form is active
                    objMultiLegMW = gfrmMarketWatch(intLoopIndex)

                    objMultiLegMW.RefreshColorSettings()
                    intCounter = intCounter + 1 ' found an active MW
                    objMultiLegMW = Nothing
                End If
                If intCounter = gintNoOfMWOpen Then
                    Exit For ' no more active MW hence return
                End If

            Next

        Catch objException As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Activates an open window for the requested watch if one exists. Otherwise it looks up the
    ''' watch name by Id and opens a new window while the open limit allows. It returns True only
    ''' when a window was activated or opened.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintMarketWatchID As Integer) As Boolean
        Dim intLoopIndex As Integer
        Dim objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
        Dim frmMarketWatchNew As frmMultiLegMW
        Dim strMarketWatchName As String = Nothing
        Dim objConfig As New AppSettingsReader

        Try

            For intLoopIndex = 0 To gfrmMarketWatch.Count - 1
                If gfrmMarketWatch(intLoopIndex) IsNot Nothing Then
                    If Not gfrmMarketWatch(intLoopIndex).IsDisposed Then ' check if form is active
                        ' The open window's MarketWatchId is compared with the Id of the
                        ' collection entry looked up with pintMarketWatchID.
                        If gfrmMarketWatch(intLoopIndex).MarketWatchId = gobjMarketWatchColl.MarketWatch(pintMarketWatchID).Id Then
                            gfrmMarketWatch(intLoopIndex).Activate()
                            OpenMarketWatch = True
                            Exit Function
                        End If
                    Else
                        ' The disposed form's reference is dropped but its slot stays, so
                        ' gfrmMarketWatch.Count still includes it.
                        gfrmMarketWatch(intLoopIndex) = Nothing
                    End If
                End If
            Next

            For Each objMarketWatch In gobjMarketWatchColl
                If pintMarketWatchID = objMarketWatch.Id Then
                    strMarketWatchName = objMarketWatch.Name
                    Exit For
                End If
            Next

            ' An Id with no match leaves the name as Nothing, and Nothing equals "" in a VB string
            ' comparison, so the default watch setting is cleared and False is returned.
            If strMarketWatchName = "" Then
                gobjUtilityLoginDetails.DefaultMWID = ""
                OpenMarketWatch = False
                Exit Function
            End If

            ' Count includes the emptied slots, so closed windows still count toward the
            ' gintNoOfMWOpen limit.
            If gfrmMarketWatch.Count < gintNoOfMWOpen OrElse gfrmMarketWatch.Count = 0 Then
                'Load form dynamically
                frmMarketWatchNew = New frmMultiLegMW
                ' MdiParent is set before Show so the form opens as a child of the main window.
                frmMarketWatchNew.MdiParent = gfrmMDIMain 'Setting up Parent Form
                frmMarketWatchNew.MarketWatchId = pintMarketWatchID 'this calls internally sets MarketWatchIndex
                frmMarketWatchNew.Text = strMarketWatchName 'name of the MarketWatch

                frmMarketWatchNew.Show()

                frmMarketWatchNew.LoadMultiLegMW(pintMarketWatchID)
                frmMarketWatchNew.RefreshColorSettings()
                gfrmMarketWatch.Add(frmMarketWatchNew)

                ' The add-scrip panel is shown unless gblnIsFIXAddScrip is set.
                frmMarketWatchNew.ShowAddScrip(Not gblnIsFIXAddScrip)

                OpenMarketWatch = True
                Exit Function
            End If
            OpenMarketWatch = False
        Catch objException As Exception
            ' Show here is the imported CommonDialog message, not Form.Show; after it the function
            ' returns False.
            Show(objException.Message, "", "Mod", CommonDialog.CustomDialogIcons.Error)
        End Try
        OpenMarketWatch = False
    End Function

#End Region

#Region "Handling Application Wide Exceptions"

    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", MessageBoxButtons.OK, icon)
    End Function

    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", MessageBoxButtons.OK, icon)
    End Function

    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", buttons, icon)
    End Function

    ''' <summary>
    ''' Every MessageBox_Show overload ends here. The box is owned by the main form when it exists,
    ''' so it stays in front of the application, and focus then returns to calledFrom, which must
    ''' not be Nothing.
    ''' </summary>
    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult

        Dim dlgResult As DialogResult

        If gfrmMDIMain IsNot Nothing Then
            dlgResult = MessageBox.Show(gfrmMDIMain, text, caption, buttons, icon)
        Else
            dlgResult = MessageBox.Show(text, caption, buttons, icon)
        End If
        calledFrom.Focus()

        Return dlgResult
    End Function

    Public Sub ExceptionHandler(ByVal pstrFrmName As String, ByVal pstrMethodName As String, ByRef ex As Exception)
        ' For form "frmX", method "Load" and an exception, the text reads "frmX: Load()", then a
        ' new line, then "Exception: " and the message.
        Show(pstrFrmName & ": " & pstrMethodName & "()" & ControlChars.NewLine & "Exception: " & ex.Message, "", "My Broker", CommonDialog.CustomDialogIcons.Error)
    End Sub

#End Region


#Region "Main Process Function"

    ''' <summary>
    ''' Returns False only when another process with the same name is running. Logging or handler
    ''' setup failures are shown or logged, and startup goes on.
    ''' </summary>
    Public Function MainProcess() As Boolean
        Try
            ' If logger setup fails, both handler registrations below are skipped because they
            ' share this Try.
            InitializeLogger()

            Dim threadExceptionEventHandler As New Threading.ThreadExceptionEventHandler(AddressOf UnHandledException)
            ' Exceptions on the UI thread go to UnHandledException, and those on other threads go
            ' to UnHandledException_Domain.
            AddHandler Application.ThreadException, threadExceptionEventHandler

            ' Add the event handler for handling non-UI thread exceptions to the event.
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnHandledException_Domain

            Logger.WriteLog("Application Initialize Phase One")
        Catch ex As Exception
            Show("There is some Problem With initialization Trace File." & ex.Message, gstrMyTitle, "Alert", CommonDialog.CustomDialogIcons.Exclamation)
        End Try

        Try
            ' Check if app is Already Running
            If UBound(Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
                ' The process list includes this process, so an upper bound above 0 means at least
                ' two; one other copy gives a list of two items and an upper bound of 1. Any other
                ' program with the same process name is counted as well.
                Show("Another Instance Of the Application is Currently Running.", gstrMyTitle, "Alert", CommonDialog.CustomDialogIcons.Exclamation)
                Return False
            End If
        Catch ex As Exception
            ' We had observed that clicking "No" to the upgrade dialogue due to any reason got the application install mode to "WebClient Mode" rather than Client Mode. In that case it somehow fails to get the Unique Process Name giving exception.
            Logger.WriteLog("Error while checking another version." & ex.Message & "---" & ex.StackTrace)
        End Try


        ' Also reached when the instance check itself threw; that case is only logged.
        Return True
    End Function
#End Region

End Module
#End Region
