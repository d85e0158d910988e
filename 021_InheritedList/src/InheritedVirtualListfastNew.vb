' Adds the list view's right-click menu and its export routines. When the menu opens,
' cmPersistInfo_Popup sets which items show from the option flags and rebuilds the menu in a fixed
' order. It merges in the parent form's own context menu once, then sets cmPersistInfo as the
' list's ContextMenuStrip, and mblnismerge stops later openings from rebuilding it. The clipboard,
' file and comma-string routines all leave out columns of zero width, so hidden columns never
' reach their output. SaveToTextFile and GetAllRecordCommaSepratedSring raise RefreshListView
' first so that handlers can update rows before they are read.
Imports Microsoft.Office.Interop
Imports Infrastructure
Imports GUI.Constants

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView


#Region "Private Declares"

#End Region

#Region "Private Subroutines"

    ''' <summary>
    ''' Runs each time the menu opens. The collapse item is synced first, before the merge check, so
    ''' its tick follows the first group's state even on openings that return early.
    ''' </summary>
    Private Sub cmPersistInfo_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmPersistInfo.Opening
        Me.mntCollapsedAll.Visible = Me.ShowGroups
        ' The checked state is read from group 0 only, so the item reflects the first group rather
        ' than all groups; with groups off or no groups it is left unchanged.
        Dim lintGroupCount As Integer = If(Me.ShowGroups = True AndAlso Me.OLVGroups.Count > 0, 1, 0)
        If lintGroupCount <> 0 Then
            Me.mntCollapsedAll.Checked = Me.OLVGroups(0).Collapsed
        End If
        ' After a merge the menu already holds the form's items, so later openings keep the built
        ' menu as it is instead of clearing and merging again.
        If mblnismerge Then Return
        With Me
            ' First pass: every optional item is hidden when right-click menus are disabled.
            ' Size-to-fit and fit-to-header stay visible in either case.
            Dim lblnDisableMenus As Boolean = mblnDisableRightClick
            Me.mntListviewColorSettings.Visible = Not (lblnDisableMenus)
            Me.mntSaveSettings.Visible = Not lblnDisableMenus
            Me.mntSelectColumns.Visible = Not lblnDisableMenus
            Me.mntSizeToFit.Visible = True
            Me.mntFitToHeader.Visible = True
            Me.mntGetColumnsWidth.Visible = Not lblnDisableMenus

            Me.mntSaveSettings.Visible = Not lblnDisableMenus
            Me.mntSaveToTextFile.Visible = Not lblnDisableMenus
            Me.mntMenuItemSeperator1.Visible = Not lblnDisableMenus

            Me.mntSelectAll.Visible = Not lblnDisableMenus
            Me.mntDeSelectAll.Visible = Not lblnDisableMenus

            Me.mntMenuItemSeperator2.Visible = False
            Me.mntToggleCheckBox.Visible = False
            ' With menus disabled, the handler stops here: the menu is not rebuilt and
            ' ContextMenuStrip is not reassigned.
            If lblnDisableMenus Then Exit Sub

            Me.mntSaveSettings.Enabled = True
            Me.mntSelectColumns.Enabled = True

            ' Second pass: the individual option flags now decide visibility, overriding the first
            ' pass for the items they cover.
            Me.mntSaveSettings.Visible = mblnSaveSettings
            Me.mntSelectColumns.Visible = mblnSelectColumns
            Me.mntSizeToFit.Visible = True
            Me.mntFitToHeader.Visible = True
            Me.mntGetColumnsWidth.Visible = mblnGetColumnsWidth

            Me.mntSaveSettings.Visible = mblnSaveSettings
            Me.mntSaveToTextFile.Visible = mblnSaveToTextFile
            Me.mntCopy.Visible = True

            ' Select all, deselect all and the first separator show only when checkboxes are on,
            ' multi-select is allowed and the list has at least one item. For example, checkboxes
            ' on with an empty list hides all three.
            Dim lblnShaowToggleCheckBox As Boolean = False
            If Me.CheckBoxes = False Then
                lblnShaowToggleCheckBox = False
            Else
                Dim lintItemCount As Integer = If(Me.CheckBoxes = True AndAlso Me.MultiSelect = True AndAlso Me.Items.Count > 0, 1, 0)
                If lintItemCount <> 0 Then
                    lblnShaowToggleCheckBox = True
                End If
            End If
            Me.mntMenuItemSeperator1.Visible = lblnShaowToggleCheckBox
            Me.mntSelectAll.Visible = lblnShaowToggleCheckBox
            Me.mntDeSelectAll.Visible = lblnShaowToggleCheckBox

            Me.mntListviewColorSettings.Visible = mblnShowListviewClolorSettings


            ' The items are cleared and re-added on every opening so the order stays fixed: colour
            ' settings, copy, save settings, select columns, column widths, save to file, size to
            ' fit, fit to header, separator, select all, deselect all, collapse, separator, toggle
            ' checkboxes.
            Me.cmPersistInfo.Items.Clear()
            Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {mntListviewColorSettings, Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntSizeToFit, Me.mntFitToHeader})
            Me.cmPersistInfo.Items.Add(Me.mntMenuItemSeperator1)
            Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntSelectAll, Me.mntDeSelectAll, Me.mntCollapsedAll})
            Me.cmPersistInfo.Items.Add(Me.mntMenuItemSeperator2)
            Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntToggleCheckBox})
            ' The caption shows the action the toggle would take, which is the opposite of the
            ' current checkbox state.
            If Me.CheckBoxes = True Then
                Me.mntToggleCheckBox.Text = "Hide CheckBoxes"
            Else
                Me.mntToggleCheckBox.Text = "Show CheckBoxes"
            End If
            If Me.FindForm IsNot Nothing Then
                If Me.ContextMenuStrip IsNot Nothing Then
                    ' A merge happens only when the list already has a context menu and the
                    ' hosting form has a context menu with at least one item. A separator goes in
                    ' before the form's items.
                    Dim lintForm As Integer = If(Me.FindForm.ContextMenuStrip IsNot Nothing AndAlso Me.FindForm.ContextMenuStrip.Items.Count > 0, 1, 0)
                    If lintForm <> 0 Then
                        Dim tstrForm As New ToolStripSeparator
                        Me.cmPersistInfo.Items.Add(tstrForm)
                        Me.cmPersistInfo.AllowMerge = True
                        System.Windows.Forms.ToolStripManager.Merge(Me.FindForm.ContextMenuStrip, Me.cmPersistInfo)
                        ' Setting this flag makes every later opening return early at the merge
                        ' check.
                        mblnismerge = True
                        Me.cmPersistInfo.Items.Add(tstrForm)
                    End If
                End If
            End If
            Me.ContextMenuStrip = cmPersistInfo
        End With
    End Sub

    ''' <summary>
    ''' Builds one line per selected row. Each visible cell is followed by a comma, so a row with
    ''' visible cells "A" and "B" becomes "A,B," plus a line break. Nothing is copied when the list
    ''' has no items, and errors are logged and shown rather than thrown.
    ''' </summary>
    Private Sub copySelitemsToClipboard()
        Try
            If Me.Items.Count > 0 Then
                Dim strB As New System.Text.StringBuilder
                Dim lvi As ListViewItem

                For Each lvi In Me.SelectedItems
                    Dim lintCol As Short
                    ' Subitems are matched to columns by index, so a column's width decides
                    ' whether the subitem at that same index is copied.
                    For lintCol = 0 To CShort(lvi.SubItems.Count - 1)
                        If Me.Columns(lintCol).Width > 0 Then strB.Append(lvi.SubItems(lintCol).Text & ",")
                    Next
                    strB.Append(vbCrLf)
                Next
                ' Passing True asks the clipboard to keep the text after the application exits.
                Clipboard.SetDataObject(strB.ToString, True)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in copySelitemsToClipboard() : " & ex.Message)
            MessageBox.Show("Unable to copy the selected rows " & vbCrLf & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Backs the visibility of the colour settings item. It is applied on each menu opening unless
    ''' right-click menus are disabled.
    ''' </summary>
    Property ShowListviewColorSetting() As Boolean
        Get
            ShowListviewColorSetting = mblnShowListviewClolorSettings
        End Get
        Set(ByVal value As Boolean)
            mblnShowListviewClolorSettings = value
        End Set
    End Property
    ''' <summary>
    ''' Opens the colour settings dialog for the hosting form. Colour info and the form id are both
    ''' looked up by the form's name.
    ''' </summary>
    Public Sub mntListviewColorSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntListviewColorSettings.Click
        Try
            ' This throws if the container is not a Form; the Catch then logs it and no
            ' dialog is shown.
            Dim lstrFormName As String = CType(Me.GetContainerControl, Form).Name
            ' This form name is replaced, so it shares the colour info stored for the other form
            ' name.
            If lstrFormName = "frmOrdTrdSummary" Then
                lstrFormName = "frmListOrders"
            End If
            Dim lcolColorInfo As MyColorConfiguration.ColorInfoCollection = ListColorController.GetInfo(lstrFormName)
            Dim lclsFrmListviewColorSettings As New frmListviewColorSettings
            With lclsFrmListviewColorSettings.csitMain
                .UserId = mlngUserId
                .SetColorController = Me.ListColorController
                .CollectionCount = lcolColorInfo.Count
                .ColorInfoCollection = lcolColorInfo
            End With

            lclsFrmListviewColorSettings.ShowInTaskbar = False
            ' The dialog starts with no single colour entry chosen. It gets the whole collection
            ' and the list's column headers to work from.
            lclsFrmListviewColorSettings.csitMain.ColorInfo = CType(Nothing, MyColorConfiguration.ColorInfo)
            lclsFrmListviewColorSettings.csitMain.FormId_ForListViewColoring = ListColorController.GetFormID_FromFormName(lstrFormName)
            lclsFrmListviewColorSettings.csitMain.CalledFromUserSettings = False
            lclsFrmListviewColorSettings.csitMain.ColumnArray = Me.GetColumnHeaders
            lclsFrmListviewColorSettings.StartPosition = FormStartPosition.CenterParent
            lclsFrmListviewColorSettings.BackColor = Me.BackColor
            '***********change the back color of form to listview back color

            lclsFrmListviewColorSettings.ShowDialog()
            ' Set after the modal dialog closes, however it was closed, so this is true after any
            ' opening that gets this far.
            IsChangeColorSetting = True

        Catch ex As Exception
            Logger.WriteLog("Error in mntListviewColorSettings_Click() : " & ex.Message)
            MessageBox.Show("Unable to open the colour settings " & vbCrLf & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' write The contents of listview to a text file in csv fashion
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)
        ' Raised before the save dialog so that handlers can refresh the rows before they are
        ' written.
        RaiseEvent RefreshListView()
        Dim lobjFile As IO.StreamWriter = Nothing
        Dim lsfdGetSaveFile As New SaveFileDialog
        Dim lstrbRowData As New System.Text.StringBuilder

        Try

            Try
                ' The default file name is the top-level window's caption; if that can't be read,
                ' the dialog keeps its own default.
                lsfdGetSaveFile.FileName = Me.TopLevelControl.Text
            Catch ex As Exception
            End Try
            lsfdGetSaveFile.AddExtension = True
            lsfdGetSaveFile.DefaultExt = "*.csv"
            lsfdGetSaveFile.Filter = "Comma Seperated File (*.csv)|*.csv|Excel Workbook(*.xlsx)|*.xlsx|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            lsfdGetSaveFile.InitialDirectory = System.Windows.Forms.Application.StartupPath
            ' Cancelling the dialog ends the save with nothing written.
            If lsfdGetSaveFile.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return

        Catch lex As Exception
            Logger.WriteLog("Error in SaveToTextFile() : " & lex.Message)
        End Try
        Try
            If lsfdGetSaveFile.CheckPathExists Then
                If lsfdGetSaveFile.CheckFileExists Then
                End If

                Me.Cursor = Cursors.WaitCursor
                Dim lstrFileName As String = lsfdGetSaveFile.FileName
                ' Any file name containing ".xlsx" goes through Excel automation. All other names,
                ' whichever filter was chosen, are written as comma-separated text.
                If lstrFileName.Contains(".xlsx") Then ''For MS Office 2007 and above
                    Dim xlApp As Object = Nothing
                    Dim xlWB As Object
                    Dim xlWorksheet As Object
                    Try
                        '/ create instances of the application & workbook
                        xlApp = CType(Activator.CreateInstance(System.Type.GetTypeFromCLSID(New Guid("00024500-0000-0000-C000-000000000046"))), Microsoft.Office.Interop.Excel.Application)

                        ' hide excel
                        xlApp.Visible = False

                        ' open the workbook
                        xlWB = xlApp.Workbooks.Add
                        ' The workbook window and the sheet both take the top-level window's
                        ' caption as their name.
                        xlWB.Windows(1).Caption = Me.TopLevelControl.Text
                        xlWorksheet = xlWB.ActiveSheet()
                        xlWorksheet.Name = Me.TopLevelControl.Text

                        RaiseEvent RefreshListView()
                        ' BuildList runs before the header and cell loops so that Items matches
                        ' the list's current objects when cells are read.
                        Me.BuildList()
                        Dim lintCol1 As Integer = 0
                        For Each lCol As System.Windows.Forms.ColumnHeader In Me.Columns
                            If lCol.Width > 0 Then
                                xlWorksheet.Cells(1, lintCol1 + 1) = lCol.Text
                                xlWorksheet.Cells(1, lintCol1 + 1).Font.Bold = True
                                lintCol1 += 1
                            End If
                        Next
                        Me.BuildList()

                        ' Row r of Items goes to sheet row r + 1, below the bold header row.
                        ' lintCol starts at 2 and each cell goes to lintCol - 1, so only visible
                        ' columns take sheet columns. For example, widths 0, 50, 80 put subitems 1
                        ' and 2 into sheet columns 1 and 2.
                        For lintRow As Integer = 1 To Me.Items.Count
                            ' Each row's fore colour becomes an OLE colour value and is applied to
                            ' every cell in that row.
                            Dim lvColor = System.Drawing.ColorTranslator.ToOle(Me.Items(lintRow - 1).ForeColor)
                            Dim lintCol As Integer = 2
                            For lintColIndex As Integer = 2 To Me.Columns.Count + 1
                                Dim lCol As System.Windows.Forms.ColumnHeader = Me.Columns(lintColIndex - 2)
                                If lCol.Width > 0 Then
                                    Try
                                        ' Cells are set to text format before the value is
                                        ' written, so numeric-looking text is stored as typed. If
                                        ' this fails, it is logged and the value is still written.
                                        xlWorksheet.Cells(lintRow + 1, lintCol - 1).NumberFormat = "@"
                                    Catch ex As Exception
                                        Logger.WriteLog("WriteToExcel: Unable to set number format")
                                    End Try

                                    xlWorksheet.Cells(lintRow + 1, lintCol - 1).Value = Me.Items(lintRow - 1).SubItems(lintColIndex - 2).Text
                                    xlWorksheet.Cells(lintRow + 1, lintCol - 1).Font.Color = lvColor ' font color

                                    lintCol += 1
                                End If
                            Next
                        Next
                        xlWorksheet.Columns.AutoFit()
                        xlWorksheet.Rows.AutoFit()

                        xlWB.SaveAs(lstrFileName, FileFormat:=Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, _
                                    CreateBackup:=False)


                        MessageBox.Show("Data Successfully stored to Excel file in: " & lstrFileName, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' On success Excel is left running and made visible with the saved
                        ' workbook.
                        xlApp.Visible = True
                    Catch ex As Exception
                        Logger.WriteLog("WriteToExcel error:" & ex.Message & ex.StackTrace)
                        ' On failure the hidden instance is closed with alerts off, so no save
                        ' prompt blocks it. Both errors are logged before the message is shown.
                        If xlApp IsNot Nothing Then
                            Try
                                xlApp.DisplayAlerts = False
                                xlApp.Quit()
                            Catch qex As Exception
                                Logger.WriteLog("WriteToExcel: Unable to quit Excel " & qex.Message)
                            End Try
                        End If
                        MessageBox.Show("Some Error Occured While Saving the File " & vbCrLf & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                Else
                    ' The file is overwritten, not appended to.
                    lobjFile = New IO.StreamWriter(lstrFileName, False)
                    ' The header joins visible column captions with commas between them and no
                    ' trailing comma. The checkbox column (index 0) is left out when checkboxes
                    ' are on and it is not set to be saved.
                    If pblnSkipHeader = False Then
                        For Each lCol As System.Windows.Forms.ColumnHeader In Me.Columns
                            If lCol.Width > 0 Then
                                If lstrbRowData.Length > 0 Then lstrbRowData.Append(",")
                                If Me.CheckBoxes = True AndAlso mblnSaveCheckBoxColumn = False AndAlso lCol.Index = 0 Then Continue For
                                lstrbRowData.Append(lCol.Text)
                            End If
                        Next
                        lobjFile.WriteLine(lstrbRowData.ToString.Replace(vbCrLf, ""))
                    End If
                    ' The builder is cleared so it can be reused for each data row.
                    lstrbRowData.Remove(0, lstrbRowData.Length)

                    For lintRowCount As Integer = 0 To Me.Items.Count - 1 'should be the count in filtered list
                        Dim lrowDetails As System.Windows.Forms.ListViewItem = Me.Items(lintRowCount)
                        For lintColCount As Integer = 0 To lrowDetails.SubItems.Count - 1
                            If Me.Columns(lintColCount).Width > 0 Then
                                ' This applies the same checkbox-column rule as the header, so
                                ' header and data columns line up.
                                If lintColCount = 0 AndAlso Me.CheckBoxes = True AndAlso mblnSaveCheckBoxColumn = False Then Continue For
                                Dim lstrData As String = lrowDetails.SubItems(lintColCount).Text

                                ' Values are trimmed and commas are removed because fields are not
                                ' quoted. Every written cell is followed by a comma, so each row
                                ' ends with one, and "" then "5" gives ",5,".
                                lstrbRowData.Append(Replace(lstrData.Trim, ",", ""))
                                lstrbRowData.Append(",")
                            End If
                        Next
                        lobjFile.WriteLine(lstrbRowData.ToString)
                        lstrbRowData.Remove(0, lstrbRowData.Length)
                    Next
                    ' The file is flushed and closed before the success message so that the file
                    ' is complete when it is opened next.
                    lstrbRowData = Nothing
                    lobjFile.Flush()
                    lobjFile.Close()
                    lobjFile = Nothing
                    Me.Cursor = Cursors.Default
                    ' The wait cursor is dropped while the message is shown and restored while a
                    ' viewer is launched.
                    MessageBox.Show("Data Successfully stored to " & lstrFileName, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = Cursors.WaitCursor
                    ' The last three characters of the name pick the viewer. For example, "a.csv"
                    ' has length 5, so Mid(name, 3, 3) gives "csv". If starting Excel throws,
                    ' Notepad opens the file instead.
                    If Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then
                        Try
                            Shell("Excel """ & lstrFileName & """", AppWinStyle.MinimizedFocus)
                        Catch lex As Exception
                            Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)
                        End Try
                    ElseIf Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then
                        Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)
                    End If
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While Saving the File " & vbCrLf & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs on every exit, including errors, and resets the cursor and closes the file
            ' if it is still open.
            Me.Cursor = Cursors.Default
            If lobjFile IsNot Nothing Then
                lobjFile.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the checked rows as text, one row per line. The values in a row are separated by
    ''' commas, with commas inside values removed. Hidden columns and the unsaved checkbox column
    ''' are left out the same way as in SaveToTextFile.
    ''' </summary>
    Public Function GetAllRecordCommaSepratedSring() As String
        RaiseEvent RefreshListView()
        Dim lsbrString As New System.Text.StringBuilder
        Try

            Me.Cursor = Cursors.WaitCursor
            lsbrString.Clear()
            For lintRowCount As Integer = 0 To Me.Items.Count - 1 ''should be count in filtered list 
                Dim lrowDetails As System.Windows.Forms.ListViewItem = Me.Items(lintRowCount)
                Dim lblnRowStarted As Boolean = False

                For lintColCount As Integer = 0 To lrowDetails.SubItems.Count - 1
                    If Me.Columns(lintColCount).Width > 0 Then

                        If lintColCount = 0 AndAlso Me.CheckBoxes = True AndAlso mblnSaveCheckBoxColumn = False Then
                            Continue For
                        End If
                        ' An unchecked row is dropped at its first included column, so it adds
                        ' nothing, not even a line break. For example, rows [A,B] checked, [X,Y]
                        ' unchecked and [C,D] checked give "A,B", a line break, then "C,D".
                        If lrowDetails.Checked = False Then
                            Exit For
                        Else
                            ' A line break is written only before the first value of a later row
                            ' is appended; in every other case values are joined with a comma,
                            ' with no trailing comma.
                            If lintRowCount > 0 AndAlso lblnRowStarted = False Then
                                lsbrString.Append(vbCrLf)
                            ElseIf lsbrString.Length > 0 Then
                                lsbrString.Append(",")
                            End If
                            lsbrString.Append(Replace(lrowDetails.SubItems(lintColCount).Text, ",", ""))
                            lblnRowStarted = True
                        End If
                    End If
                Next
            Next
            Return lsbrString.ToString
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While upload the Order " & vbCrLf & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error the message is shown and an empty string is returned, so callers get text
            ' in every case.
            Return String.Empty
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

#End Region

End Class
