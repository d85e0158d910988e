' Extends a fast virtual object list view with several features: refreshing single rows against a
' cache of prebuilt items, building columns from a record-split server message, sizing the grid,
' checking rows and opening column-settings dialogs. SetColumnMessage reads the status row of a
' RecordHelper to set the record count, the column count and the totals row. It then calls
' FillListViewColumns to build one column per column detail, and SizeToFitGrid and
' AutoAdjustColumns to size them. RefreshRow and RefreshRowNew rebuild one cached item while
' holding mobjLockObject and then myListViewItemHash. The menu handlers share one frmScreenFields
' instance through InitializeScreenFieldsForm, and its FormClosing handler makes the parent
' visible again and raises ColumnResizePositionComplete.
#Region "Imports "

Imports GUI
Imports GUI.Constants
Imports RecordSplitter
Imports Utilities
Imports Infrastructure
Imports System.CodeDom.Compiler
Imports System.Collections.Concurrent
Imports FasTradeListview
Imports System.Text

#End Region

#Region "Class InheritedVirtualListfast"

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region "Class Local Variables"

#End Region

    ''' <summary>
    ''' This operatio is to set focus to a particular ROW
    ''' </summary>
    ''' <param name="pintIndex"></param>
    ''' <remarks></remarks>

    Public Sub SetFocusNSelection(ByVal pintIndex As Integer, ByVal pblnTrue As Boolean)
        ' Does nothing while scrolling or grouped. Both rebuild or reposition items, so the index
        ' would not map to a stable row.
        If Not Me.ISScrolling AndAlso Not Me.ShowGroups Then
            Dim litem As FasTradeListview.OLVListItem
            ' The index must fall inside the window of cached items, and no filter may be active,
            ' so that Items(pintIndex) refers to the row the caller means.
            If pintIndex >= IndexOfFirstCachedItem AndAlso pintIndex <= IndexOfFirstCachedItem + CacheLength AndAlso Not IsFiltering Then
                litem = Me.Items(pintIndex)
                ' Focus is given only to an item with a non-negative Y position. Selection below
                ' is set whatever the position is.
                If Not litem Is Nothing AndAlso litem.Position.Y > -1 Then
                    litem.Focused = pblnTrue
                End If
                litem.Selected = pblnTrue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Used to refresh a given row
    ''' </summary>
    ''' <param name="pintIndex"></param>
    ''' <remarks></remarks>
    Public Sub RefreshRow(ByVal pintIndex As Integer)
        If Me.ISScrolling() Then
            'dont do any updates if listview is scrolling
            Exit Sub
        End If

        Dim lintIndexOfItemToBeReplaced As Integer

        ' Takes mobjLockObject first and myListViewItemHash second. Any other code that takes both
        ' locks should take them in the same order, or the threads can deadlock.
        SyncLock mobjLockObject
            ' Converts the absolute row index to a slot in the cache. For example, with
            ' IndexOfFirstCachedItem 100 and pintIndex 105, slot 5 is replaced.
            lintIndexOfItemToBeReplaced = pintIndex - IndexOfFirstCachedItem
            If pintIndex >= IndexOfFirstCachedItem AndAlso pintIndex <= (IndexOfFirstCachedItem + CacheLength) Then
                SyncLock myListViewItemHash
                    ' Replaces the slot only when the cache really holds that many items. A cache
                    ' that is shorter than CacheLength implies is therefore left untouched.
                    If myListViewItemHash.Count > lintIndexOfItemToBeReplaced Then
                        myListViewItemHash(lintIndexOfItemToBeReplaced) = Me.MakeListViewItem(pintIndex)
                    End If
                End SyncLock
                ' Keeps the memo of the last retrieved virtual item in step with the cache, so a
                ' repeated request for the same index returns the rebuilt item and not the stale
                ' one.
                If pintIndex = lastRetrieveVirtualItemIndex Then
                    lastRetrieveVirtualItem = myListViewItemHash(lintIndexOfItemToBeReplaced)
                End If
                ' Redraw the item
                If Not Me.ShowGroups Then
                    ' Repaints just this one row. In group view no repaint is requested.
                    Me.RedrawItems(pintIndex, pintIndex, False)
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Used to refresh the row in earlier version the refresh row function was not updating the back ground colors i.e when the from record and to record full refresh was being done . 
    ''' because in other loop MakeListviewItemNew method is being used instead of makeListviewItem and hence their back ground color is differenty
    ''' </summary>
    ''' <param name="pintIndex"></param>
    ''' <remarks></remarks>
    Public Sub RefreshRowNew(ByVal pintIndex As Integer)
        If Me.ISScrolling() Then
            'dont do any updates if listview is scrolling
            Exit Sub
        End If

        Dim lintIndexOfItemToBeReplaced As Integer

        SyncLock mobjLockObject
            lintIndexOfItemToBeReplaced = pintIndex - IndexOfFirstCachedItem
            If pintIndex >= IndexOfFirstCachedItem AndAlso pintIndex <= (IndexOfFirstCachedItem + CacheLength) Then
                SyncLock myListViewItemHash
                    If myListViewItemHash.Count > lintIndexOfItemToBeReplaced Then
                        ' Identical to RefreshRow except that the item is built by
                        ' MakeListViewItemNew. Use this one where the rows were built by that
                        ' method, so that the background colours match.
                        myListViewItemHash(lintIndexOfItemToBeReplaced) = Me.MakeListViewItemNew(pintIndex)
                    End If
                End SyncLock
                If pintIndex = lastRetrieveVirtualItemIndex Then
                    lastRetrieveVirtualItem = myListViewItemHash(lintIndexOfItemToBeReplaced)
                End If
                ' Redraw the item
                If Not Me.ShowGroups Then
                    Me.RedrawItems(pintIndex, pintIndex, False)
                End If
            End If
        End SyncLock
    End Sub

    Public Function FullListCount() As Integer
        ' Returns GetFullListCount unchanged.
        Return GetFullListCount()
    End Function

    ''' <summary>
    ''' This function compiles the script supplied to it and returns back the comiled dll object
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CompileScript(ByVal source As String) As CompilerResults
        ' Compiles C# source into an assembly kept in memory, with no executable and no debug
        ' information. The returned CompilerResults holds either the errors or the compiled
        ' assembly.
        Dim lobjParameters As New CompilerParameters()
        lobjParameters.GenerateExecutable = False
        lobjParameters.GenerateInMemory = True
        lobjParameters.IncludeDebugInformation = False

        Dim provider As CodeDomProvider = CodeDomProvider.CreateProvider("CSharp")

        ' Passes the source as a one-element array, so the assembly is built from exactly one
        ' compilation unit.
        Return provider.CompileAssemblyFromSource(lobjParameters, New String(0) {source})
    End Function

    ''' <summary>
    ''' Hides the base View property with a pass-through, so reads and writes still go to the
    ''' underlying list view.
    ''' </summary>
    Public Overloads Property View() As System.Windows.Forms.View
        Get
            Return MyBase.View
        End Get
        Set(ByVal Value As System.Windows.Forms.View)
            MyBase.View = Value
        End Set
    End Property

    Private Sub SetColumnMessage(ByVal pData As RecordHelper)
        Try

            InheritedmodMDI.ReadColorSettingsInGlobalVars()
            ' Row 0 of the message is a status row. Field 0 is the status, field 2 the record
            ' count, field 3 the column count and the optional field 4 the index of the totals
            ' row.
            If Convert.ToInt16(pData.getField(0, 0)) <= 0 Then
                'The last query returned valid results.
                'Extract the fields which are required to display this data.
                mintNumberOfRecords = Convert.ToInt32(pData.getField(0, 2))
                mintNumberOfColumns = Convert.ToInt16(pData.getField(0, 3))
                If pData.getRecord(0).Length > 4 Then
                    ' A blank totals field is rewritten as "-1" so that the conversion below
                    ' cannot fail. The blank therefore ends up as "no totals row".
                    If pData.getField(0, 4).Trim = "" Then
                        pData.setField(0, 4, "-1")
                    End If
                    mintRowIndexOfTotals = Convert.ToInt32(pData.getField(0, 4))
                    '-----------This code block is temperory and is used to disable 
                    '-----------the check for totals item from the GUI
                    If Name = "ctlInheritedList_NetPosition" OrElse Name = "ctlInheritedList_TradeWise" Then
                        TotalIncluded = False
                    Else
                        TotalIncluded = True
                    End If
                    '---------------------------------------------------------------------
                    If mintRowIndexOfTotals < 0 Then
                        mintRowIndexOfTotals = -1
                        TotalIncluded = False
                    End If
                Else
                    TotalIncluded = False
                    mintRowIndexOfTotals = -1
                End If
                ' Suspends layout and drawing while the columns are rebuilt. The Finally block
                ' resumes both even if filling the columns throws.
                Me.SuspendLayout()
                Me.BeginUpdate()
                Try
                    Me.Items.Clear()
                    FillListViewColumns(pData)
                    mblnMessageSet = True
                    If mblnAutoAdjustSize = True Then
                        SizeToFitGrid()
                    End If
                    ' Column auto-sizing runs after SizeToFitGrid, so the grid bounds come from
                    ' the widths taken from the message, not from the auto-sized widths.
                    AutoAdjustColumns()
                    ForeColor = Color.FromArgb(CByte(gintFontR), CByte(gintFontG), CByte(gintFontB))
                Finally
                    Me.EndUpdate()
                    Me.ResumeLayout()
                End Try
            End If

        Catch lobjException As Exception
            ' Every failure is logged with its stack trace and swallowed, so a bad message leaves
            ' the previous columns or a half-built set in place.
            Logger.WriteLog("Error in SetMessage Function " + lobjException.StackTrace)
        End Try
    End Sub

    Private Sub FillListViewColumns(ByVal pData As RecordHelper)
        ' Sizes the detail array to the column count. With zero columns it becomes empty and the
        ' loop does not run.
        ReDim mobjColumnDetails(mintNumberOfColumns - 1)
        ' Clear removes the existing columns as well as the items, so the new columns replace the
        ' old set and are not added to it.
        Me.Clear()
        Dim lintCount As Integer
        Dim lclmColumn As FasTradeListview.OLVColumn
        For lintCount = 0 To mintNumberOfColumns - 1
            mobjColumnDetails(lintCount) = New ColumnDetail()
            ' Rows 1 to 4 of the message give each column's name, type, length and position, in
            ' that order.
            mobjColumnDetails(lintCount).Name = pData.getField(1, lintCount)
            mobjColumnDetails(lintCount).SetType(pData.getField(2, lintCount))
            mobjColumnDetails(lintCount).Length = Convert.ToInt16(pData.getField(3, lintCount))
            mobjColumnDetails(lintCount).Position = Convert.ToInt16(pData.getField(4, lintCount))
            ' Visible and Alignment are not assigned here, so their values come from the
            ' ColumnDetail object itself. A hidden column gets length 0, which AutoAdjustColumns
            ' later reads as "keep hidden".
            If mobjColumnDetails(lintCount).Visible = "H" Then mobjColumnDetails(lintCount).Length = 0
            If mobjColumnDetails(lintCount).Visible <> "H" Then
                If mobjColumnDetails(lintCount).Alignment = "L" Then
                    ' Each column's aspect name is "Field_" followed by its index. Column i
                    ' therefore reads the member Field_i of the row object.
                    lclmColumn = New FasTradeListview.OLVColumn(mobjColumnDetails(lintCount).Name, "Field_" & lintCount.ToString)
                    lclmColumn.Width = Convert.ToInt16(mobjColumnDetails(lintCount).Length)
                    lclmColumn.TextAlign = HorizontalAlignment.Left
                    Me.Columns.Add(lclmColumn)
                Else
                    lclmColumn = New FasTradeListview.OLVColumn(mobjColumnDetails(lintCount).Name, "Field_" & lintCount.ToString)
                    lclmColumn.Width = Convert.ToInt16(mobjColumnDetails(lintCount).Length)
                    lclmColumn.TextAlign = HorizontalAlignment.Right
                    Me.Columns.Add(lclmColumn)
                End If
            Else
                ' A hidden column is still added, with width 0. This keeps Columns(i) aligned with
                ' mobjColumnDetails(i), which AutoAdjustColumns relies on.
                lclmColumn = New FasTradeListview.OLVColumn(mobjColumnDetails(lintCount).Name, "Field_" & lintCount.ToString)
                lclmColumn.Width = 0
                lclmColumn.TextAlign = HorizontalAlignment.Right
                Me.Columns.Add(lclmColumn)
            End If
        Next lintCount
    End Sub

    ''' Added to accomodate the filter functionality in users panel
    Public Sub FilterData(ByVal filter() As TextMatchFilter)
        Me.UpdateColumnFiltering(filter)
        Dim obj As Object = Me.FilteredObjects
        ' The cache is cleared before the list is rebuilt, so that items cached for the old row
        ' indices are not shown at the filtered positions.
        ClearCache()
        Me.BuildList(False)
        Me.Invalidate(True)
    End Sub

    Public Function GetColumnHeaders() As String()
        If mstrColumnHeader Is Nothing = False Then
            Try
                ' Entry 1 of mstrColumnHeader holds the header names separated by "|". For
                ' example, "Code|Qty|Price" becomes three headers.
                If Not mstrColumnHeader Is Nothing AndAlso mstrColumnHeader.Length > 1 AndAlso Not mstrColumnHeader(1) Is Nothing Then
                    Return mstrColumnHeader(1).Split("|"c)
                End If
                Logger.WriteLog("Error in GetColumnHeaders; most probably the data returned is improper")
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        Else
            Logger.WriteLog("Error in GetColumnHeaders; LastRecordHelper is nothing ")
        End If
        Return Nothing
    End Function

    Public Function GetHeaderString() As String
        Dim lblSB As New StringBuilder
        Try
            ' Joins entries 1 to 4 with "~". If fewer than five entries exist, the index error is
            ' caught and Nothing is returned.
            If Not mstrColumnHeader Is Nothing AndAlso Not mstrColumnHeader(1) Is Nothing Then
                lblSB.Append(mstrColumnHeader(1).ToString)
                lblSB.Append("~")
                lblSB.Append(mstrColumnHeader(2).ToString)
                lblSB.Append("~")
                lblSB.Append(mstrColumnHeader(3).ToString)
                lblSB.Append("~")
                lblSB.Append(mstrColumnHeader(4).ToString)
                Return lblSB.ToString
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#Region "Size To Fit Grid Functionality"

    Private Function SumColumnWidths() As Integer
        Dim lintSumOfColumnWidths As Integer = 0
        Dim lintCount As Integer
        For lintCount = 0 To Me.Columns.Count - 1
            ' Hidden columns add nothing because their width is 0.
            lintSumOfColumnWidths += Me.Columns(lintCount).Width
        Next
        Return lintSumOfColumnWidths
    End Function

    Public Sub SizeToFitGrid()
        Try
            If Me.Items.Count > 0 Then
                ' Get the dimensions of the first item. 
                Dim itemBounds As Rectangle = Me.Items(0).GetBounds(ItemBoundsPortion.Entire)
                ' Calculate the total minimum width needed 
                itemBounds.Width = SumColumnWidths() + 20
                ' Calculate the total minimum height needed, given 
                ' the capacity of the visible items. 
                itemBounds.Height = Me.Items.Count * itemBounds.Height + itemBounds.Height + 10
                ' Change the size of the ListView
                Me.SetBounds(Me.Bounds.X, Me.Bounds.Y, itemBounds.Width, itemBounds.Height)
            Else
                ' An empty list collapses the control to zero size, keeping its position.
                Me.SetBounds(Me.Bounds.X, Me.Bounds.Y, 0, 0)
            End If
        Catch lobjException As Exception
            Logger.WriteLog("Error in SizeToFitGrid : " & lobjException.Message)
        End Try
    End Sub


#End Region

    Private Sub AutoAdjustColumns()
        ' Mode 0 leaves the widths alone. The loops start at column 1, so column 0 is never
        ' changed.
        If mintAutoAdjust <> 0 Then
            Dim lintCount As Integer
            If mintAutoAdjust = 3 Then
                For lintCount = 1 To Me.Columns.Count - 1
                    ' A width of -1 makes the list view size the column to its longest item.
                    Me.Columns(lintCount).Width = -1
                Next
                For lintCount = 1 To Me.Columns.Count - 1
                    'If the user wants to retain his gui setting and 
                    'the setting says that the column was hidden then retain
                    'that hidden status from the columndetails object
                    If mobjColumnDetails(lintCount).Length <> 0 Then
                        ' The content width is raised to the stored length if smaller. For
                        ' example, content width 40 with stored length 60 gives 60. A stored
                        ' length of 0 keeps the column hidden.
                        If (Me.Columns(lintCount).Width < mobjColumnDetails(lintCount).Length) Then
                            Me.Columns(lintCount).Width = mobjColumnDetails(lintCount).Length
                        End If
                    Else
                        Me.Columns(lintCount).Width = 0
                    End If
                Next
            ElseIf mintAutoAdjust = 1 Then
                For lintCount = 1 To Me.Columns.Count - 1
                    ' A width of -2 sizes the column to its header text.
                    Me.Columns(lintCount).Width = -2
                Next
                Exit Sub
            ElseIf mintAutoAdjust = 2 Then
                For lintCount = 1 To Me.Columns.Count - 1
                    Me.Columns(lintCount).Width = -1
                Next
            End If
        End If
    End Sub

#Region "ItemCheck Event Handler"

    Private Sub InheritedList_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles Me.ItemCheck
        'This code is temperory and is used to disable 
        'the check for totals item from the GUI 
        If TotalIncluded = True Then
            ' Forces the totals row to stay unchecked whatever the user clicks.
            If e.Index = mintRowIndexOfTotals Then
                e.NewValue = CheckState.Unchecked
            End If
        End If
    End Sub

#End Region

#Region "Save Settings  Event Handler"

    Private Sub mntSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click
        Dim lstrReturnValue As String
        Dim lrecHelper As RecordSplitter.RecordHelper
        ' Reuses the shared dialog if it is still alive, otherwise creates it and attaches the
        ' closing handler.
        InitializeScreenFieldsForm()
        Dim lobjColumnHeaderCollection As Windows.Forms.ListView.ColumnHeaderCollection = Nothing
        lobjFrmScreenFields.Visible = False
        lobjFrmScreenFields.ScreenId = mstrScreenId
        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        lobjFrmScreenFields.SetLocalDatabaseConnections(mobjScreensCon, mobjUserScreenFieldsCon)
        lobjFrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO
        lobjFrmScreenFields.Visible = False
        If mobjGetDataForStocks Is Nothing = True Or mlngUserId > 0 Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If

        ' Only if a handler fills lobjColumnHeaderCollection through the event argument is that
        ' collection saved. The reply is then parsed as a record and field (0,1) is shown.
        ' Otherwise the control's own columns are saved and the raw reply is shown.
        RaiseEvent GetColumnProperties(lobjColumnHeaderCollection)
        If Not lobjColumnHeaderCollection Is Nothing Then
            lstrReturnValue = lobjFrmScreenFields.PersistInformation(lobjColumnHeaderCollection)
            lrecHelper = New RecordHelper(lstrReturnValue)
            MessageBox.Show((lrecHelper.getField(0, 1)), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lstrReturnValue = lobjFrmScreenFields.PersistInformation(Me.Columns)
            MessageBox.Show((lstrReturnValue), "Columns Settings", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Disposes the dialog and clears the field, so the next menu action creates a new
        ' instance.
        lobjFrmScreenFields.Dispose()
        lobjFrmScreenFields = Nothing
        ' Any non-empty reply resets mblnColumnResizedHandled and raises
        ' ColumnResizePositionComplete. A Nothing reply compares equal to "" in Visual Basic and
        ' raises nothing.
        If lstrReturnValue <> "" Or lstrReturnValue = "NULL" Then
            mblnColumnResizedHandled = False
            RaiseEvent ColumnResizePositionComplete()
        End If
    End Sub

    Public Sub mntSelectColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectColumns.Click
        InitializeScreenFieldsForm()
        lobjFrmScreenFields.ScreenId = mstrScreenId
        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        If mobjGetDataForStocks Is Nothing = True Or mlngUserId > 0 Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If
        lobjFrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO

        'TO HIDE THE BACK GRID
        Me.Parent.Visible = False

        ' For these screen ids the dialog receives the live column collection of this control.
        If mstrScreenId = 86 OrElse mstrScreenId = 9000 OrElse mstrScreenId = 911 OrElse mstrScreenId = 87 OrElse mstrScreenId = 88 _
            OrElse mstrScreenId = 89 OrElse mstrScreenId = 90 OrElse mstrScreenId = 2000 Then
            lobjFrmScreenFields.ColumnsForNetPosition = Me.Columns
        End If
        lobjFrmScreenFields.ShowInTaskbar = False
        ' ShowDialog blocks until the dialog closes. Using then disposes it, after the closing
        ' handler has already cleared the field.
        Using lobjDialog As frmScreenFields = lobjFrmScreenFields
            lobjDialog.ShowDialog(Me)
        End Using

    End Sub

#End Region

#Region "Size To Fit/Fit To Header Event Handlers"

    Public Sub mntSizeToFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSizeToFit.Click
        FitToColumnAll()
        ' After resizing locally, the flag is passed as True to mobjUtilityEMS.FitColumnAll.
        ilblnfittocolumnAll = True
        mobjUtilityEMS.FitColumnAll(ilblnfittocolumnAll)
    End Sub

    Public Sub mntFitToHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntFitToHeader.Click
        FitToHeaderDataAll()
        ilblnfittoheaderdataAll = True
        mobjUtilityEMS.FitHeaderAll(ilblnfittoheaderdataAll)
    End Sub

    Public Sub FitToColumnAll()
        Dim lintCount As Integer
        SizeToFitGrid()
        ' When the Size To Fit menu item is checked, only the grid bounds change and the column
        ' widths are left as they are.
        If Not mntSizeToFit.Checked Then
            For lintCount = 0 To Me.Columns.Count - 1
                ' Columns of width 0 are skipped, so hidden columns stay hidden.
                If Me.Columns(lintCount).Width > 0 Then
                    Me.Columns(lintCount).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Like FitToColumnAll, but it sizes to the header text and ignores the menu item's checked
    ''' state.
    ''' </summary>
    Public Sub FitToHeaderDataAll()
        Dim lintCount As Integer
        SizeToFitGrid()
        For lintCount = 0 To Me.Columns.Count - 1
            If Me.Columns(lintCount).Width > 0 Then
                Me.Columns(lintCount).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            End If
        Next
    End Sub

#End Region

#Region "Save Column Settings without frmScreenFields Form"

    Public Sub SaveColumnsettingsWithoutOpenForm()
        ' A new local form is used here, separate from the shared lobjFrmScreenFields field.
        Dim lobjFrmScreenFields As New frmScreenFields()
        'obj cannot be nothing. hence comparing to build a comparison
        lobjFrmScreenFields.ScreenId = mstrScreenId
        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        ' The new form is never Nothing here, so UserId is set only when mlngUserId is positive.
        If lobjFrmScreenFields Is Nothing = True Or mlngUserId > 0 Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If
        lobjFrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO
        'TO HIDE THE BACK GRID
        Me.Parent.Visible = False

        If mstrScreenId = 86 OrElse mstrScreenId = 9000 OrElse mstrScreenId = 911 OrElse mstrScreenId = 87 OrElse mstrScreenId = 88 _
           OrElse mstrScreenId = 89 OrElse mstrScreenId = 90 OrElse mstrScreenId = 2000 Then
            lobjFrmScreenFields.ColumnsForNetPosition = Me.Columns
        End If
        ' Calls the form's Load handler directly so that its load-time setup runs without the form
        ' ever being shown.
        lobjFrmScreenFields.frmScreenFields_Load(Nothing, Nothing)
        lobjFrmScreenFields.SaveColumnsWithoutopenForm()
        lobjFrmScreenFields.Dispose()
        RaiseEvent ColumnResizePositionComplete()
        ' The parent is made visible again here, because this form is never closed and its
        ' FormClosing handler is never attached.
        Me.Parent.Visible = True

    End Sub

#End Region


#Region "Helpers"

    Private Sub InitializeScreenFieldsForm()
        ' A disposed form cannot be reused, so a new one is created and the closing handler is
        ' wired to it.
        If lobjFrmScreenFields Is Nothing OrElse lobjFrmScreenFields.IsDisposed Then
            lobjFrmScreenFields = New frmScreenFields
            ' RemoveHandler before AddHandler ensures that the handler is attached once only.
            RemoveHandler lobjFrmScreenFields.FormClosing, AddressOf HandleScreenFieldsClosing
            AddHandler lobjFrmScreenFields.FormClosing, AddressOf HandleScreenFieldsClosing
        End If
    End Sub

    Private Sub HandleScreenFieldsClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
        Me.Parent.Visible = True
        mblnColumnResizedHandled = False
        RaiseEvent ColumnResizePositionComplete()
        ' Clearing the field makes the next InitializeScreenFieldsForm call create a new dialog.
        lobjFrmScreenFields = Nothing
    End Sub

#End Region

#Region "Check and Uncheck All Event Handlers"

    Private Sub mntSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectAll.Click
        Dim lintCount As Integer
        If Me.GetItemCount > 0 Then
            Dim lintLast As Integer
            ' When totals are included, the last row is assumed to be the totals row and is left
            ' unchecked. For example, 10 items check rows 0 to 8.
            If TotalIncluded = True Then
                lintLast = Me.GetItemCount - 2
            Else
                lintLast = Me.GetItemCount - 1
            End If
            For lintCount = 0 To lintLast
                ' Checks model objects rather than list items, so rows that have no built item in
                ' the virtual list are also checked.
                Me.CheckObject(Me.GetModelObject(lintCount))
            Next
        End If
    End Sub

    Private Sub mntDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDeSelectAll.Click
        Dim lintCount As Integer
        If Me.GetItemCount > 0 Then
            Dim lintLast As Integer
            If TotalIncluded = True Then
                lintLast = Me.GetItemCount - 2
            Else
                lintLast = Me.GetItemCount - 1
            End If
            For lintCount = 0 To lintLast
                Me.UncheckObject(Me.GetModelObject(lintCount))
            Next
        End If
    End Sub

    Private Sub mntCollapsedAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCollapsedAll.Click
        For lintCount As Integer = 0 To Me.OLVGroups.Count - 1
            ' Every group takes the checked state of the menu item, so one toggle collapses or
            ' expands them all.
            Me.OLVGroups(lintCount).Collapsed = mntCollapsedAll.Checked
        Next
    End Sub

#End Region

End Class

#End Region
