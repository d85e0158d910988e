' Helpers for the main MDI window, all working on shared global state. They load grid size-to-fit
' flags from one of two user-settings stores and reset session globals, closing the open
' connections. They also place the single shared scrip-add form under the menu host, with a height
' that depends on the number of legs. Other helpers attach panels to a docking manager and keep
' them from being hidden or given a context menu, find or create MDI child forms by type or name,
' and parse port lists. Most routines catch their own exceptions and log them, so callers get no
' error back.
Imports System.Web
Imports System.Reflection
Imports System.ComponentModel
Imports GUI
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Menus
Imports ContractSelector
Imports Constants.FieldConstants
Imports Constants.MarginConstants
Imports Constants.General
Imports Finisar.SQLite
Imports KeyMaps
Imports Infrastructure

Partial Friend Module modMDI

    ''' <summary>
    ''' Set to the normal compression constant by SetGlobalValuesToDefault, so each reset starts
    ''' from that value.
    ''' </summary>
    Public Property SocketCompressionType As String

#Region "Sub To Get Margins Size To Fit Settings "
    ''' <summary>
    ''' Reads the two margin fit flags from the SQLite settings connection. A missing key falls back
    ''' to the string "False", which CBool turns into False.
    ''' </summary>
    Public Sub getMarginSizeToFitSettings()
        Try
            gblnFitToColumn = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToColumn, CType(False, String)))
            gblnFitToHeaderData = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToHeaderData, CType(False, String)))
            ' Set only after both reads succeed. If a read throws, this flag keeps its earlier
            ' value, and gblnFitToColumn may already hold the new value while gblnFitToHeaderData
            ' does not.
            clkgblnSizeToFit = True
        Catch objEx As Exception
            Logger.WriteLog("Error in getMarginSizeToFitSettings : " & objEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as getMarginSizeToFitSettings, but it reads through UserSettingsSQL and
    ''' gobjUserScreenFieldsConn. The caller picks the variant that matches the settings store in
    ''' use, and both write the same globals.
    ''' </summary>
    Public Sub getMarginSizeToFitSettingsSQL()
        Try
            gblnFitToColumn = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToColumn, CType(False, String)))
            gblnFitToHeaderData = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToHeaderData, CType(False, String)))
            clkgblnSizeToFit = True
        Catch objEx As Exception
            Logger.WriteLog("Error in getMarginSizeToFitSettingsSQL : " & objEx.Message)
        End Try
    End Sub

#End Region

#Region "Sub To Get Exchange Clearing Sizetofit Settings "

    ''' <summary>
    ''' Loads the "All" variant of the fit flags into their own globals, separate from the margin
    ''' flags, and then marks them as loaded.
    ''' </summary>
    Public Sub getSizeToFitSettingsAll()
        Try
            gblnFitToColumnAll = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToColumnAll, CType(False, String)))
            gblnFitToHeaderDataAll = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FitToHeaderDataAll, CType(False, String)))
            clkgblnSizeToFitAll = True
        Catch objEx As Exception
            Logger.WriteLog("Error in getSizeToFitSettingsAll : " & objEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of getSizeToFitSettingsAll that reads from the SQL settings store and fills the
    ''' same three globals.
    ''' </summary>
    Public Sub getSizeToFitSettingsAllSQL()
        Try
            gblnFitToColumnAll = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToColumnAll, CType(False, String)))
            gblnFitToHeaderDataAll = CBool(UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FitToHeaderDataAll, CType(False, String)))
            clkgblnSizeToFitAll = True
        Catch objEx As Exception
            Logger.WriteLog("Error in getSizeToFitSettingsAllSQL : " & objEx.Message)
        End Try
    End Sub

#End Region

#Region "Fetch from Local Database"
    Public Function FetchFromLocalDatabase(ByVal plngForUserId As Long, ByVal pstrForBackOfficeId As String) As Boolean
        ' The user and back-office arguments are ignored. The result depends only on gblnZALROROSelf.
        Return gblnZALROROSelf
    End Function
#End Region

#Region "Sub to reset global values to default"

    ''' <summary>
    ''' Puts session globals back to their start values. Everything runs in one Try block, so an
    ''' exception at any step skips the steps after it, and only a log line records that.
    ''' </summary>
    Public Sub SetGlobalValuesToDefault()
        Try
            gblnTimeInStatusStripDefault = True
            gblnSpeculative = False
            SocketCompressionType = SocketConnection.SocketHelper.Compression_Normal
            gobjTickerZALVITRO.Visible = False
            gobjTickerNSE.Visible = False

            gstrArbitrageOrderPriceType = ARBITRAGE_ORDERPRICE_TYPE_LTP
            gstrArbitrageOrderVolumeType = ARBITRAGE_ORDERVOLUME_TYPE_FIXED
            gstrArbitrageOrderVolumeValue = ""

            ' Close is called only when the connection is not already closed, and then the
            ' connection is disposed. Setting the variable to Nothing lets later code use a
            ' Nothing check to tell that a new connection must be opened.
            If gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then
                    If gobjSQLLiteUserScreenFieldsCon.State <> ConnectionState.Closed Then gobjSQLLiteUserScreenFieldsCon.Close()
                    gobjSQLLiteUserScreenFieldsCon.Dispose()
                    gobjSQLLiteUserScreenFieldsCon = Nothing
            End If

            If gobjTransactionConn IsNot Nothing Then
                If gobjTransactionConn.State <> ConnectionState.Closed Then gobjTransactionConn.Close()
                gobjTransactionConn.Dispose()
                gobjTransactionConn = Nothing
            End If

            gblnShowDownloadScriptsWarningOnLogin = True

            gobjKeyMapController = Nothing

            ' Clearing both hashes makes any code that uses them build them again.
            cmpForm.FormsHash = Nothing
            cmpForm.FormColumnHash = Nothing

        Catch ex As Exception
            Logger.WriteLog("Error in SetGlobalValuesToDefault : " & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Fills the combo with exactly two entries in a fixed order. Index 1 selects the second entry,
    ''' EOSESS, as the default.
    ''' </summary>
    Public Sub FillEOD(ByRef pcboEOD As cmpCombobox)
        pcboEOD.Items.Clear()
        pcboEOD.Items.Add(EOTODY)
        pcboEOD.Items.Add(Constants.General.EOSESS)
        pcboEOD.SelectedIndex = 1
    End Sub
#Region "Show_Hide ScripAdd"

    ''' <summary>
    ''' Shows the one shared scrip-add form for the given number of legs. The form is created on the
    ''' first call and reused afterwards. Its height and position depend on the leg count, and the
    ''' MDI menu host is resized to make room for it.
    ''' </summary>
    Public Sub ShowScripAddControl(ByVal pintNoOfLegs As Int16, ByVal pobjExchList As ArrayList, ByVal pobjMktList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Int64, ByRef pfrmMW As frmMultiLegMW, ByVal pstrMkt As String)
        Try
            ' On the first call the form is shown at opacity 0 and hidden at once. This creates
            ' the window without the user seeing it before it is sized and placed.
            If gfrmScripAdd Is Nothing Then
                gfrmScripAdd = New frmScripAdd
                gfrmScripAdd.ShowInTaskbar = False
                gfrmScripAdd.Opacity = 0
                gfrmScripAdd.SendToBack()
                gfrmScripAdd.Show()
                gfrmScripAdd.Hide()
                gfrmScripAdd.ctlScriptAdd.setCloseButton(gblnIsFIXAddScrip)
            End If

            If (gfrmScripAdd IsNot Nothing) Then
                If (gfrmScripAdd.Owner Is Nothing) Then gfrmScripAdd.Owner = gfrmMDIMain
                ' If the form is already visible with the same leg count, it only gets focus. The
                ' market-watch link, the layout and the added script stay as they are.
                If (gfrmScripAdd.mintNumberOfLegs = pintNoOfLegs AndAlso gfrmScripAdd.Visible = True) Then
                    gfrmScripAdd.Focus()
                    Exit Sub
                End If
            End If

            gfrmScripAdd.setActiveMW = pfrmMW
            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjMktList, pobjLegNames, plngMWID)

            Try

                gfrmScripAdd.SuspendLayout()
                ' Several legs: the host gets 77 plus 23 pixels per leg, and the form sits at the
                ' host height minus its own height. Example with 3 legs: the host is 77 + 69 =
                ' 146, Top = 146 - 69 = 77, and the size is 1600 x 69.
                If pintNoOfLegs > 1 Then
                    frmMDI.ElementHost1.Height = 77 + ((pintNoOfLegs) * 23)

                    gblnIsMenuHeightExtended = True
                    gfrmScripAdd.Top = (frmMDI.ElementHost1.Height) - (23 * pintNoOfLegs)
                    ' Setting minimum and maximum to the same value stops the user from resizing
                    ' the strip.
                    gfrmScripAdd.MinimumSize = New System.Drawing.Size(1600, 23 * pintNoOfLegs)
                    gfrmScripAdd.MaximumSize = New System.Drawing.Size(1600, 23 * pintNoOfLegs)


                    gfrmScripAdd.Size = New System.Drawing.Size(1600, 23 * pintNoOfLegs)
                    gfrmScripAdd.ctlScriptAdd.Size = New System.Drawing.Size(1600, 23 * pintNoOfLegs)
                Else
                    ' One leg: the host is set to 100 only when it has not already been extended,
                    ' and Top = 100 - 23 = 77. So the strip starts at the same offset as in the
                    ' multi-leg case.
                    If gblnIsMenuHeightExtended = False Then
                        frmMDI.ElementHost1.Height = 100
                        gblnIsMenuHeightExtended = True
                    End If
                    gfrmScripAdd.Top = (frmMDI.ElementHost1.Height) - 23
                    gfrmScripAdd.MinimumSize = New System.Drawing.Size(1600, 23)
                    gfrmScripAdd.MaximumSize = New System.Drawing.Size(1600, 23)

                    gfrmScripAdd.Size = New System.Drawing.Size(1600, 23)
                    gfrmScripAdd.ctlScriptAdd.Size = New System.Drawing.Size(1600, 23)
                End If
                gfrmScripAdd.Opacity = 100
                gfrmScripAdd.Visible = True

                gfrmScripAdd.BringToFront()
                ' The leg count is stored on the form and in the global intNoOfLegs. The
                ' early-return check above compares against the stored count on the next call.
                gfrmScripAdd.mintNumberOfLegs = pintNoOfLegs
                intNoOfLegs = pintNoOfLegs
                gfrmScripAdd.AddScript(pstrMkt)

                gfrmScripAdd.Activate()

                If gblnIsMenuHeightExtended = False Then
                    frmMDI.ElementHost1.Height = frmMDI.ElementHost1.Height + 23
                    gblnIsMenuHeightExtended = True
                End If
            Catch ex As Exception

            End Try
            ' ResumeLayout sits outside the inner Try, so it still runs when the resize steps
            ' throw.
            gfrmScripAdd.ResumeLayout()

        Catch objEx As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A second layout of the shared scrip-add form with a fixed 1250 x 70 size. Unlike
    ''' ShowScripAddControl, it does not return early when the form is already visible. It also
    ''' leaves the menu host height alone, and it makes the form owned by the main window instead of
    ''' setting Owner later.
    ''' </summary>
    Public Sub ShowScripAddControl_SLB(ByVal pintNoOfLegs As Int16, ByVal pobjExchList As ArrayList, ByVal pobjMktList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Int64, ByRef pfrmMW As frmMultiLegMW, ByVal pstrMkt As String)
        Try
            If gfrmScripAdd Is Nothing Then
                gfrmScripAdd = New frmScripAdd
                gfrmMDIMain.AddOwnedForm(gfrmScripAdd)
            End If
            gfrmScripAdd.setActiveMW = pfrmMW
            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjMktList, pobjLegNames, plngMWID)
            Try
                ' The form is hidden before it is resized and then shown again with Show.
                gfrmScripAdd.Visible = False
                gfrmScripAdd.SuspendLayout()
                gfrmScripAdd.MinimumSize = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.MaximumSize = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.Size = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.Size = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.MinimumSize = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.MaximumSize = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.Size = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.Size = New System.Drawing.Size(1250, 70)
                gfrmScripAdd.Show()
                gfrmScripAdd.AddScript(pstrMkt)
                gfrmScripAdd.Activate()
            Catch ex As Exception

            End Try
            gfrmScripAdd.ResumeLayout()

        Catch objEx As Exception
        End Try
    End Sub

#End Region

#Region "Dock Message Panel"
    ''' <summary>
    ''' NOTE!!!: If pobjInnerControl is given, pobjContainerControl will not be given & vice-versa
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As GUI.cmpPanel, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As Control, ByRef pobjdockmanger As DockingManager)
        ' Wraps pobjControlOfInterest in a new Content, adds it to the docking manager, and places
        ' it with the given dockstyle value. It then applies the theme colours from the global RGB
        ' values. Nothing happens when no manager is passed.
        Try
            If pobjdockmanger IsNot Nothing Then

                If pobjInnerControl IsNot Nothing Then
                    ' The inner control is replaced only when one is passed. Otherwise the manager
                    ' keeps its current inner control, and the ForeColor step below changes that
                    ' control instead.
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If

                Dim pobjContent As New Content(pobjdockmanger)

                pobjContent.Control = pobjControlOfInterest
                pobjContent.Title = pstrTitle
                pobjContent.FullTitle = pstrTitle
                pobjContent.CloseButton = False
                pobjContent.Control.BackColor = System.Drawing.Color.FromArgb(CByte(gintMinorR), CByte(gintMinorG), CByte(gintMinorB))

                pobjContent.AutoHideSize = New System.Drawing.Size(245, 100)
                pobjContent.DisplaySize = New System.Drawing.Size(245, 100)
                pobjContent.FloatingSize = New System.Drawing.Size(245, 450)
                pobjContent.Docked = True

                pobjdockmanger.Contents.Add(pobjContent)
                ' The window content comes back in the shared module-level wc, is used to attach
                ' the content, and is cleared again at the end of the method.
                wc = pobjdockmanger.AddContentWithState(pobjContent, dockstyle)

                pobjdockmanger.AddContentToWindowContent(pobjContent, wc)

                ' This re-docks index 0, the first content the manager holds. When a manager has
                ' several panels, that is not always the content added by this call.
                pobjdockmanger.Contents(0).Docked = True 'to dock the search control

                pobjdockmanger.BackColor = System.Drawing.Color.FromArgb(CByte(gintMajorGrade1R), CByte(gintMajorGrade1G), CByte(gintMajorGrade1B))
                pobjdockmanger.InactiveTextColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjdockmanger.ActiveTextColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjdockmanger.Container.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjdockmanger.InnerControl.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))

                ' These handlers cancel every context menu and cancel hiding of the manager's
                ' contents. Together they keep the panel docked and fixed.
                AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
                AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding

                wc = Nothing
                pobjContent = Nothing

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' NOTE!!!: If pobjInnerControl is given, pobjContainerControl will not be given & vice-versa
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As cmpForm, ByRef pobjControlOfInterest As GUI.cmpPanel, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As cmpPanel, ByRef pobjdockmanger As DockingManager)
        ' Overload for a cmpForm container and a cmpPanel inner control, and it follows the same
        ' steps. It also sets the panel's ForeColor before the colours are applied. Overload
        ' resolution picks this one when both arguments have exactly these types.
        Try
            If pobjdockmanger IsNot Nothing Then

                If Not pobjInnerControl Is Nothing Then
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If

                Dim pobjContent As New Content(pobjdockmanger)

                pobjContent.Control = pobjControlOfInterest
                pobjContent.Control.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjContent.Title = pstrTitle
                pobjContent.FullTitle = pstrTitle
                pobjContent.CloseButton = False
                pobjContent.Control.BackColor = System.Drawing.Color.FromArgb(CByte(gintMinorR), CByte(gintMinorG), CByte(gintMinorB))

                pobjContent.AutoHideSize = New System.Drawing.Size(245, 100)
                pobjContent.DisplaySize = New System.Drawing.Size(245, 100)
                pobjContent.FloatingSize = New System.Drawing.Size(245, 450)
                pobjContent.Docked = True

                pobjdockmanger.Contents.Add(pobjContent)
                wc = pobjdockmanger.AddContentWithState(pobjContent, dockstyle)
                pobjdockmanger.AddContentToWindowContent(pobjContent, wc)

                pobjdockmanger.Contents(0).Docked = True 'to dock the search control

                pobjdockmanger.BackColor = System.Drawing.Color.FromArgb(CByte(gintMajorGrade1R), CByte(gintMajorGrade1G), CByte(gintMajorGrade1B))

                pobjdockmanger.ActiveTextColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjdockmanger.InactiveTextColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjdockmanger.Container.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                pobjdockmanger.InnerControl.ForeColor = System.Drawing.Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))

                AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
                AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding
                wc = Nothing
                pobjContent = Nothing

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles ContentHiding. When the container is a cmpForm with no SetMultiFrmOnwer, the content
    ''' is restored to its left-docked state and the hide is cancelled. A container that is not a
    ''' cmpForm makes the cast throw; the exception is caught and the hide is not cancelled.
    ''' </summary>
    Private Sub OnDockPnlContentHiding(ByVal c As Content, ByVal cea As CancelEventArgs)
        Try
            If c.DockingManager.Container IsNot Nothing AndAlso CType(c.DockingManager.Container, cmpForm).SetMultiFrmOnwer Is Nothing Then
                Dim pobjResAutoHide As New RestoreAutoHideState(State.DockLeft, c)
                pobjResAutoHide.PerformRestore(c.DockingManager) 'used to disable the auto hide feature
                c.Docked = True
                cea.Cancel = True
                pobjResAutoHide = Nothing
            End If
        Catch objEx As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cancelling here hides the docking manager's right-click menu for every content.
    ''' </summary>
    Private Sub OnDockPnlContextMenu(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        cea.Cancel = True
    End Sub
#End Region

#Region "opening and closing docking panel"
    ''' <summary>
    ''' Switches the first content between shown and auto-hidden, and writes the new state back
    ''' through the ByRef flag. Flag False while the content is in an auto-hide panel: the content
    ''' is brought into view and docked, and the flag becomes True. In any other case it is restored
    ''' to the left and the flag becomes False.
    ''' </summary>
    Public Sub ShowHideSearchPnl(ByVal pobjDockmgr As DockingManager, ByRef pblnDockpnlstate As Boolean)
        Try
            If Not ((pobjDockmgr.Contents(0).AutoHidePanel IsNot Nothing) AndAlso (pblnDockpnlstate = False)) Then
                Dim pobjResAutoHide As New RestoreAutoHideState(State.DockLeft, pobjDockmgr.Contents(0))
                pobjResAutoHide.PerformRestore(pobjDockmgr) 'used to disable the auto hide feature
                pblnDockpnlstate = False
            Else
                pobjDockmgr.Contents(0).AutoHidePanel.BringContentIntoView(pobjDockmgr.Contents(0))
                pobjDockmgr.Contents(0).Docked = True
                pblnDockpnlstate = True
            End If
        Catch objEx As Exception
            Logger.WriteLog("Error in ShowHideSearchPnl : " & objEx.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the first MDI child whose type is exactly pobjType, or Nothing. Subclasses do not
    ''' match, and frmMultiLegMW children are always skipped, so asking for that type always gives
    ''' Nothing.
    ''' </summary>
    Public Function GetHandleFormAlreadyOpen(ByVal pobjType As Type) As Form
        Dim pfrmForm As Form
        'make this function generic
        For Each pfrmForm In gfrmMDIMain.MdiChildren
            If pfrmForm.GetType Is GetType(frmMultiLegMW) Then Continue For
            If pfrmForm.GetType Is pobjType Then
                Return pfrmForm
            End If
        Next pfrmForm
        Return Nothing
    End Function

    ''' <summary>
    ''' The name must be a full type name in this assembly. If it cannot be resolved, the lookup
    ''' gives Nothing, no child's type can match, and the result is Nothing.
    ''' </summary>
    Public Function GetFormFromMdiChildrensByName(ByVal pstrFormTypeName As String) As Object
        Dim pfrmForm As Form
        Dim objFormToFind As System.Type = Assembly.GetExecutingAssembly().GetType(pstrFormTypeName)

        For Each pfrmForm In gfrmMDIMain.MdiChildren
            If pfrmForm.GetType Is objFormToFind Then
                Return pfrmForm
            End If
        Next pfrmForm
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an open MDI child of the named type, or creates a new instance with the
    ''' parameterless constructor. The new form is not shown. The caller has to call Show and must
    ''' cast the Object result.
    ''' </summary>
    Public Function GetFormFromString(ByVal pstrFormTypeName As String) As Object
        Dim pfrmForm As Form
        Dim objFormToFind As System.Type = Assembly.GetExecutingAssembly().GetType(pstrFormTypeName)

        For Each pfrmForm In gfrmMDIMain.MdiChildren
            If pfrmForm.GetType Is objFormToFind Then
                Return pfrmForm
            End If
        Next pfrmForm

        Dim tempForm As Object = Nothing
        Try
            ' An unresolved name passes Nothing here. CreateInstance then throws, the error is
            ' logged, and the function returns Nothing.
            tempForm = Activator.CreateInstance(objFormToFind)

            If Not tempForm Is Nothing Then
                If gblnMDIChild Then
                    ' With MDI mode on, market-watch-linked forms only get the main window as
                    ' owner, and all others become MDI children. If the form is not a cmpForm, the
                    ' cast throws after the instance has been created, so it is returned without a
                    ' parent.
                    If Not (CType(tempForm, cmpForm).IS_MWLinked) Then
                        CType(tempForm, Form).MdiParent = gfrmMDIMain
                    Else
                        CType(tempForm, Form).Owner = gfrmMDIMain
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetFormFromString : " & ex.Message)
        End Try
        Return tempForm

    End Function
    ''' <summary>
    ''' Collects every MDI child of exactly this type. When none match it returns Nothing, not an
    ''' empty list, so callers must check for Nothing before using Count.
    ''' </summary>
    Public Function GetHandleFormsAlreadyOpen(ByVal pobjType As Type) As ArrayList
        Dim pfrmForm As Form
        Dim pobjarrForms As ArrayList = Nothing
        'make this function generic
        For Each pfrmForm In gfrmMDIMain.MdiChildren
            If pfrmForm.GetType Is pobjType Then
                If pobjarrForms Is Nothing Then pobjarrForms = New ArrayList
                pobjarrForms.Add(pfrmForm)
            End If
        Next pfrmForm
        Return pobjarrForms
    End Function
    ''' <summary>
    ''' Turns a comma list of host:port pairs into a comma list of ports. Example: "a:8000,b:8001"
    ''' gives "8000,8001". If all ports are blank, as in "a:", the default is returned.
    ''' </summary>
    Public Function GetPortList(ByVal pstrIPPorts As String, ByVal pstrDefaultValue As String) As String
        Try
            Dim pstrPorts As String = Nothing

            Dim pstrAllIPPorts() As String = pstrIPPorts.Split(",")
            For i As Integer = 0 To pstrAllIPPorts.Length - 1
                If Not pstrPorts Is Nothing Then
                    pstrPorts += ","
                End If
                ' An entry with no colon has no index 1 and throws, and so does a Nothing input.
                ' The Catch then returns an empty string, not pstrDefaultValue.
                pstrPorts += (pstrAllIPPorts(i).Split(":"))(1)
            Next
            If pstrPorts Is Nothing OrElse pstrPorts.Trim = "" Then
                Return pstrDefaultValue
            Else
                Return pstrPorts
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Takes the text after the last backslash in the executing assembly's path. For example, a
    ''' path ending "\bin\App.exe" gives "App.exe". This is the assembly that holds this module.
    ''' </summary>
    Public Function GetExeName() As String
        Dim strExeName As String = Assembly.GetExecutingAssembly.Location
        Dim strs As String() = strExeName.Split(CChar("\"))
        Return strs(strs.Length - 1)

    End Function

#Region "To add Tooltips to textboxes."

    '/ Sub sets tooltip to TextBox in AddScrip 

    Public Sub SetToolTipToTextBox(ByVal pobjctrlControlsCollection As System.Windows.Forms.Control.ControlCollection)

        ' Makes every TextBox in the collection, including those nested at any depth, read-only,
        ' and gives it a tooltip with its trimmed text. The tooltip shows the text as it was at
        ' the time of this call.
        Dim pintCount As Integer
        ' Each call creates its own ToolTip, so each nested container level gets a separate
        ' instance.
        Dim pobjToolTip As System.Windows.Forms.ToolTip = New System.Windows.Forms.ToolTip()
        Dim pobjControl As Control
        Dim pobjTextBox As TextBox
        Try

            For pintCount = 0 To pobjctrlControlsCollection.Count - 1

                pobjControl = pobjctrlControlsCollection.Item(pintCount)
                If TypeOf (pobjControl) Is TextBox Then
                    pobjTextBox = CType(pobjControl, TextBox)
                    ' Enabled is forced on together with ReadOnly, so the box can still show its
                    ' tooltip while its text cannot be edited.
                    pobjTextBox.Enabled = True
                    pobjTextBox.ReadOnly = True
                    pobjToolTip.SetToolTip(pobjTextBox, pobjTextBox.Text.Trim)
                End If
                If pobjControl.Controls.Count > 0 Then
                    Dim pobjCtrlCollection As Control.ControlCollection
                    pobjCtrlCollection = pobjControl.Controls
                    ' Recursion reaches child containers. Each level catches its own errors, so a
                    ' failure inside a child level does not stop the loop over its siblings.
                    SetToolTipToTextBox(pobjCtrlCollection)
                End If
            Next
        Catch ex As Exception
            ' Errors are shown to the user in a message box with the title "Tooltip", not written
            ' to the log.
            CommonDialog.MyMessage.Show(ex.Message.ToString(), "Tooltip", CStr(0))
        End Try

    End Sub

#End Region


End Module
