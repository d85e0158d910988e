' Exports the rows of one or two list views, passed in through shared fields, to a new Excel
' workbook or Word document driven by late-bound COM automation. Load decides which control is the
' primary list and resolves each list's title, falling back to FormName. The Export button starts
' a thread on ExportToWord or ExportToExcel; each re-queues itself onto the UI thread and waits
' there, so all COM and control work runs on the UI thread. Progress and results reach the form
' through four ShowExportStatus delegates, and the export's Finally block closes the form, which
' aborts the export thread in Closing.
Imports Infrastructure
Imports System.Threading
Imports GUI.Constants

Public Class frmExport
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Set by the caller before the form is shown; it is written into the Excel title row and each
    ''' Word heading.
    ''' </summary>
    Public Shared UserName As String = ""
    ''' <summary>
    ''' Used as the Excel window caption, the Word caption, the fallback list title, and in error
    ''' and log messages.
    ''' </summary>
    Public Shared FormName As String = ""
    ''' <summary>
    ''' Every status update passes its value as text; InitializePbar and UpdatePbar turn it back
    ''' into a number with CInt.
    ''' </summary>
    Private Delegate Sub ShowExportStatus(ByVal pstrData As String)
    ''' <summary>
    ''' Read only in Load, where these shared slots are copied into the instance fields; at export
    ''' time each must be a ListView, because the export code uses DirectCast.
    ''' </summary>
    Public Shared ListViewCtl1 As Control
    Public Shared ListViewCtl2 As Control
    ''' <summary>
    ''' Primary list, written first: from row 2 in Excel and as the first table in Word. It is set
    ''' to Nothing once an export has used it.
    ''' </summary>
    Private mlobjLvw1 As Control
    ''' <summary>
    ''' Optional second list, exported below the first only when it is not Nothing; also cleared
    ''' after use.
    ''' </summary>
    Private mlobjLvw2 As Control
    Private mstrLvw1Title As String
    Private mstrLvw2Title As String
    ''' <summary>
    ''' Holds the thread started by the Export button; it is aborted on re-click and when the form
    ''' closes.
    ''' </summary>
    Private mExportThread As Thread
#Region "Events"
    ''' <summary>
    ''' Created in the constructor and run through Invoke by the export methods; with the export
    ''' already on the UI thread, those calls run synchronously.
    ''' </summary>
    Private mEvtInitPbar As ShowExportStatus
    Private mEvtUpdPbar As ShowExportStatus
    Private mEvtSuccessFailure As ShowExportStatus
    Private mEvtCloseForm As ShowExportStatus
#End Region

#Region "Form events"
    Public Sub New()
        MyBase.New()
        ' Binds each status delegate to its handler before any export can start.
        mEvtInitPbar = New ShowExportStatus(AddressOf InitializePbar)
        mEvtUpdPbar = New ShowExportStatus(AddressOf UpdatePbar)
        mEvtSuccessFailure = New ShowExportStatus(AddressOf DisplaySuccessFailure)
        mEvtCloseForm = New ShowExportStatus(AddressOf CloseThreadAndForm)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region "Form events"
    Private Sub frmExport_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The export's Finally block closes the form, so this also runs at the end of each export
        ' and aborts the thread that started it.
        If (Not (mExportThread Is Nothing)) Then
            mExportThread.Abort()
            mExportThread = Nothing
            GC.Collect()
        End If
    End Sub

    Private Sub frmExport_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If ListViewCtl1 exists and its ControlIndex is 1, it is primary and ListViewCtl2 is
            ' second; in every other case the two swap. For example, if ListViewCtl1 is Nothing,
            ' ListViewCtl2 becomes primary and the second list is Nothing.
            If ((Not (ListViewCtl1 Is Nothing)) AndAlso _
                (CObj(ListViewCtl1).ControlIndex = 1)) Then
                ' Selection for Child table rows
                mlobjLvw1 = ListViewCtl1
                mlobjLvw2 = ListViewCtl2
            Else
                ' Single selection
                mlobjLvw1 = ListViewCtl2
                mlobjLvw2 = ListViewCtl1  ' We will have one listview
            End If
            ' A blank or whitespace-only Title falls back to FormName. Any exception in Load is
            ' only logged, leaving whatever fields were set before it.
            If ((Not (mlobjLvw1 Is Nothing))) Then
                mstrLvw1Title = CObj(mlobjLvw1).Title
                If (mstrLvw1Title.Trim = "") Then
                    mstrLvw1Title = FormName
                End If
            End If
            If ((Not (mlobjLvw2 Is Nothing))) Then
                mstrLvw2Title = CObj(mlobjLvw2).Title
                If (mstrLvw2Title.Trim = "") Then
                    mstrLvw2Title = FormName
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Export form load " & ex.Message)
        End Try

    End Sub
#End Region

#Region "Update labels on export events"
    ''' <summary>
    ''' Swaps the Export button for the status label and progress bar. It is called once per
    ''' exported list, so the bar restarts for a second list.
    ''' </summary>
    Private Sub InitializePbar(ByVal pstrMaxValue As String)
        btnExport.Visible = False
        btnExport.SendToBack()
        lblExportStatus.Visible = True
        lblExportStatus.BringToFront()
        pbar.BringToFront()
        pbar.Visible = True
        ' The value is reset before the range is set. With pstrMaxValue "11" (ten rows plus the
        ' header), the bar runs from 0 to 11.
        pbar.Value = 0
        pbar.Minimum = 0
        pbar.Maximum = CInt(pstrMaxValue)
    End Sub

    Private Sub UpdatePbar(ByVal pstrValue As String)
        ' Callers pass "1" once per data row, so ten rows bring the bar to 10 of 11 and it never
        ' passes Maximum.
        pbar.Value += CInt(pstrValue)
    End Sub

    Private Sub DisplaySuccessFailure(ByVal pstrMag As String)
        ' "S", ignoring case and surrounding spaces, means success and hides the indicators. Any
        ' other text is taken as the target application's name for the error message, and the form
        ' is then closed.
        If (UCase(pstrMag).Trim = "S") Then
            lblExportStatus.Visible = False
            pbar.Visible = False
        Else
            CommonDialog.MyMessage.Show("Unable to export " & FormName & " data to " & pstrMag, _
                           MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Me.Close 'Let's close the form
        End If
    End Sub

    ''' <summary>
    ''' The argument is ignored; closing the form runs frmExport_Closing.
    ''' </summary>
    Private Sub CloseThreadAndForm(ByVal pstrMsg As String)
        Me.Close()
    End Sub
#End Region

#Region "Excel events"
    Private Delegate Sub del_ExportToExcel()
    Private Sub ExportToExcel()

        'In order to make sure that following code should run 
        'on main thread avoid crass thread exception
        If (Me.InvokeRequired = True) Then
            ' On the export thread, the method queues itself onto the UI thread and polls every 5
            ' ms. EndInvoke then rethrows any exception raised by the UI-side run, so the
            ' background thread only waits.
            Dim asyncResult As IAsyncResult = _
                Me.BeginInvoke(New del_ExportToExcel(AddressOf ExportToExcel))
            While asyncResult.IsCompleted = False
                Thread.Sleep(5)
            End While
            Me.EndInvoke(asyncResult)
        Else

            Dim objExcelApp As Object = Nothing
            Try
                Dim emptyColList As New ArrayList
                ' Holds row numbers. CreateExcelHeaderRow sets it to the first list's item count,
                ' and it is later moved to the second list's header row.
                Dim ColNextLvw As Short = 0
                Dim intLvw2Rows As Short = 0
                Dim objWB, objWS As Object

                objExcelApp = CreateObject("Excel.Application")
                objWB = objExcelApp.Workbooks.Add()
                objWB.Windows(1).Caption = FormName
                'Assume only one sheet, add more sheets if you want.
                objWS = objWB.Worksheets(1)

                ' Writes the primary list's header in row 2 and collects the 1-based numbers of
                ' its zero-width columns.
                CreateExcelHeaderRow(objWS, mlobjLvw1, emptyColList, 2, ColNextLvw)

                ' Data starts on row 3, one row per item.
                CreateExcelDataRows(objWS, mlobjLvw1, 2)

                If Not (mlobjLvw2 Is Nothing) Then
                    ' With two lists, hidden columns are removed only from the first list's block.
                    ' For n1 = 10 items, that is rows 2 to 12, with cells shifted left so the
                    ' second list's columns stay in place.
                    DeleteEmptyCells(objWS, emptyColList, 2, ColNextLvw + 2)
                    emptyColList.Clear()
                    ' For n1 = 10: row 13 is blank, the second title goes in row 14, and the
                    ' second header goes in row 15, with its data from row 16.
                    ColNextLvw += 5 ' Gap between 2nd list
                    ' The second list's row count comes back in intLvw2Rows.
                    CreateExcelHeaderRow(objWS, mlobjLvw2, emptyColList, ColNextLvw, intLvw2Rows)

                    CreateExcelDataRows(objWS, mlobjLvw2, ColNextLvw)
                    ' Covers the second list's header row through its last data row, e.g. rows 15
                    ' to 15 + n2.
                    DeleteEmptyCells(objWS, emptyColList, ColNextLvw, ColNextLvw + intLvw2Rows)
                    emptyColList.Clear()
                End If

                ' When a second list exists, each list's hidden columns were already removed
                ' from its own rows, so the list is empty here. Otherwise deletion removes whole
                ' sheet columns.
                DeleteEmptyColumns(objWS, emptyColList)

                ' The title cells are written after all deletions, so column shifts cannot move
                ' them out of columns 1 to 3.
                objWS.Cells(1, 1).Value = mstrLvw1Title
                objWS.Cells(1, 2).Value = "User: " & UserName
                objWS.Cells(1, 3).Value = "Export Time: " & Date.Now.ToString
                objWS.Rows(1).Font.Bold = True
                objWS.Rows(1).Font.UnderLine = True
                If Not (mlobjLvw2 Is Nothing) Then
                    ' The second title goes one row above the second header, e.g. row 14 when the
                    ' header is on row 15.
                    objWS.Cells(ColNextLvw - 1, 1).Value = mstrLvw2Title
                    objWS.Rows(ColNextLvw - 1).Font.Bold = True
                    objWS.Rows(ColNextLvw - 1).Font.UnderLine = True
                    mlobjLvw2 = Nothing
                End If

                ' Show success message
                Invoke(mEvtSuccessFailure, "S")

                ' Selects the first data cell, row 3 column 1.
                objWS.Cells(3, 1).Select()

                ' Shows Excel and hands it to the user, so it stays open after the automation
                ' references are released.
                objExcelApp.Visible = True
                objExcelApp.UserControl = True

                Dim objRange As Object = objWS.UsedRange
                objRange.EntireColumn.Autofit()

                ' Marks the workbook as having no unsaved changes.
                objWB.Saved = True

                emptyColList.Clear()
                emptyColList = Nothing

                ' The following code frees the resources used by the objects,
                ' but leaves the Excel Workbook open.
                ' Excel's stand-in here is no COM object and has nothing to release.
                If Runtime.InteropServices.Marshal.IsComObject(objExcelApp) Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(objExcelApp)
                    Runtime.InteropServices.Marshal.ReleaseComObject(objWB)
                    Runtime.InteropServices.Marshal.ReleaseComObject(objWS)
                End If
                mlobjLvw1 = Nothing
                objExcelApp = Nothing
                objWS = Nothing
                objWB = Nothing
                GC.Collect()
            Catch ex As Exception
                ' Cleanup errors are swallowed so the failure message and log below still run.
                If Not (objExcelApp Is Nothing) Then
                    Try
                        ' Once shown, the workbook is the user's to keep.
                        If Not objExcelApp.Visible Then
                            objExcelApp.DisplayAlerts = False
                            objExcelApp.Quit()
                        End If
                        ' The application reference is released whether or not Excel was quit.
                        Runtime.InteropServices.Marshal.ReleaseComObject(objExcelApp)
                    Catch
                    End Try
                    objExcelApp = Nothing
                End If
                ' Show any error message
                Invoke(mEvtSuccessFailure, "Excel")
                ' "Excel" is not "S", so DisplaySuccessFailure shows the failure message and
                ' closes the form before the Finally block closes it too.
                Logger.WriteLog("Error while exporting data for " & FormName & " " & ex.Message.ToString)
            Finally
                ' Check to make sure these is not hanging process in memory
                Invoke(mEvtCloseForm, "CloseForceFully")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Item and column counts are held in Short, so a list with more than 32767 items overflows,
    ''' and the export reports a failure.
    ''' </summary>
    Private Sub CreateExcelHeaderRow(ByRef pobjExcelSheet As Object, _
                                     ByVal pobjLvwCtl As Control, _
                                     ByRef pobjEmptyColList As ArrayList, _
                                     ByVal pintRowStartIndx As Short, _
                                     ByRef pintRowIndxForNextLvw As Short)
        Try
            Dim objLvw As ListView = DirectCast(pobjLvwCtl, ListView)

            Dim intExcelSheetRows As Short = objLvw.Items.Count
            Dim intExcelSheetCol As Short = objLvw.Columns.Count

            pintRowIndxForNextLvw = intExcelSheetRows
            ' The bar maximum is the item count plus one, e.g. "11" for ten items.
            Invoke(mEvtInitPbar, CStr(intExcelSheetRows + 1))
            For J As Short = 1 To intExcelSheetCol
                ' A zero-width column counts as hidden. Its header is not written, and its 1-based
                ' number is added once, in increasing order, which is the order the delete helpers
                ' rely on.
                If (objLvw.Columns(J - 1).Width > 0) Then
                    pobjExcelSheet.Cells(pintRowStartIndx, J).Value = objLvw.Columns(J - 1).Text
                ElseIf Not (pobjEmptyColList.Contains(J)) Then
                    pobjEmptyColList.Add(J)
                End If
            Next
            ' Formatting covers the whole sheet row, not just the written cells.
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Size = 10
            pobjExcelSheet.rows(pintRowStartIndx).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.SlateGray)
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Name = "Tahoma"
            objLvw = Nothing
        Catch ex As Exception
            ' Rewraps the error as a plain Exception carrying only the message; the caller's Catch
            ' logs it.
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Item i goes to sheet row pintRowStartIndx + 1 + i, and list column c goes to sheet column c
    ''' + 1.
    ''' </summary>
    Private Sub CreateExcelDataRows(ByRef pobjExcelSheet As Object, _
                                    ByVal pobjLvwCtl As Control, _
                                    ByVal pintRowStartIndx As Short)
        Try
            Dim lobjLvw As ListView = DirectCast(pobjLvwCtl, ListView)

            Dim intExcelSheetRows As Short = lobjLvw.Items.Count
            Dim intExcelSheetCol As Short = lobjLvw.Columns.Count
            Dim strItemValue As String
            Dim RowIndex As Short = pintRowStartIndx
            For intLvwRows As Short = 0 To intExcelSheetRows - 1
                RowIndex += 1
                pobjExcelSheet.Rows(RowIndex).Font.Size = 8
                pobjExcelSheet.Rows(RowIndex).Font.Name = "Tahoma"
                ' One progress step per item, written or not.
                Invoke(mEvtUpdPbar, CStr(1))
                For intLvwCol As Short = 0 To intExcelSheetCol - 1
                    ' If the first column of listview is hidden and second column start with first.Index then following code will break
                    ' Keep list view columns always visible or extend this code 
                    If (lobjLvw.Columns(intLvwCol).Width > 0 AndAlso _
                        lobjLvw.Items(intLvwRows).SubItems.Count > 1) Then
                        strItemValue = lobjLvw.Items(intLvwRows).SubItems(intLvwCol).Text
                        pobjExcelSheet.Cells(RowIndex, intLvwCol + 1).Value = strItemValue
                        ' The whole row takes the item's ForeColor, set again for each written
                        ' cell.
                        pobjExcelSheet.Rows(RowIndex).Font.Color = System.Drawing.ColorTranslator.ToOle(lobjLvw.Items(intLvwRows).ForeColor())
                        ' Stop To get first Column first cell is empty as blank row is creating at end of the list
                        If (UCase(Trim(strItemValue)) = "TOTAL" OrElse _
                            CStr(pobjExcelSheet.Cells(RowIndex, 1).value) = "") Then
                            ' If list item is total
                            pobjExcelSheet.Rows(RowIndex).Font.Bold = True
                        End If
                        ' Set cell format for numeric cell for export
                        If (IsNumeric(strItemValue.Trim)) Then
                            ' Numeric text with a decimal point gets four decimals: "12.5" shows
                            ' as 12.5000 and "0.5" as .5000. Numeric text without one shows as a
                            ' whole number.
                            If (strItemValue.IndexOf(".") > -1) Then
                                pobjExcelSheet.Cells(RowIndex, intLvwCol + 1).numberformat = "#.0000"
                            Else
                                pobjExcelSheet.Cells(RowIndex, intLvwCol + 1).numberformat = "0"
                            End If
                        End If
                    End If
                Next
            Next
            lobjLvw = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each deletion shifts later columns left, so the i-th number is reduced by i. Hidden columns
    ''' 2 and 5 delete column 2, then column 4.
    ''' </summary>
    Private Sub DeleteEmptyColumns(ByRef pobjExcelSheet As Object, ByVal pobjEmptyColList As ArrayList)
        For lintCount As Short = 0 To pobjEmptyColList.Count - 1
            pobjExcelSheet.Columns(CInt(pobjEmptyColList(lintCount)) - lintCount).Select()
            pobjExcelSheet.Columns(CInt(pobjEmptyColList(lintCount)) - lintCount).Delete()
        Next
        ' Clearing empties the caller's ArrayList, since both refer to the same object; setting
        ' the parameter to Nothing affects only this method.
        pobjEmptyColList.Clear()
        pobjEmptyColList = Nothing
    End Sub

    Private Sub DeleteEmptyCells(ByRef pobjExcelSheet As Object, ByVal pobjEmptyColList As ArrayList, _
                                 ByVal pintFirstRow As Integer, ByVal pintLastRow As Integer)
        For lintCount As Integer = 0 To pobjEmptyColList.Count - 1
            ' Uses the same shift-by-index rule as DeleteEmptyColumns, but only within rows
            ' pintFirstRow to pintLastRow.
            Dim lintCol As Integer = CInt(pobjEmptyColList(lintCount)) - lintCount
            ' -4159 is Excel's xlShiftToLeft, so only cells in these rows move left.
            pobjExcelSheet.Range(pobjExcelSheet.Cells(pintFirstRow, lintCol), _
                                 pobjExcelSheet.Cells(pintLastRow, lintCol)).Delete(-4159)
        Next
    End Sub
#End Region

#Region "Export to word"
    Private Delegate Sub del_ExportToWord()

    Private Sub ExportToWord()
        'In order to make sure that following code should run 
        'on main thread to avoid cross thread exception
        If (Me.InvokeRequired = True) Then
            ' Uses the same UI-thread marshalling as ExportToExcel.
            Dim asyncResult As IAsyncResult = _
                Me.BeginInvoke(New del_ExportToWord(AddressOf ExportToWord))
            While asyncResult.IsCompleted = False
                Thread.Sleep(5)
            End While
            Me.EndInvoke(asyncResult)
        Else
            Dim objWDApp As Object = Nothing
            Try
                Dim objWDDoc, objWDSelection As Object
                objWDApp = CreateObject("Word.Application")
                objWDApp.Caption = FormName
                objWDDoc = objWDApp.Documents.Add()
                ' Empties the new document before the headings and tables are typed at the
                ' selection.
                objWDDoc.Range.Delete()
                objWDSelection = objWDApp.Selection

                ' Writes the first heading at the start of the document, followed by the primary
                ' list's table.
                CreateWordTblHeader(objWDSelection, mstrLvw1Title, False)

                CreateWordTable(objWDDoc, objWDSelection, mlobjLvw1)

                If Not (mlobjLvw2 Is Nothing) Then
                    ' True moves the selection with EndKey before typing, so the second heading
                    ' follows the first table.
                    CreateWordTblHeader(objWDSelection, mstrLvw2Title, True)

                    CreateWordTable(objWDDoc, objWDSelection, mlobjLvw2)
                    mlobjLvw2 = Nothing
                End If
                Invoke(mEvtSuccessFailure, "S")

                objWDApp.Visible = True
                objWDApp.Activate()

                If Runtime.InteropServices.Marshal.IsComObject(objWDApp) Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(objWDSelection)
                    Runtime.InteropServices.Marshal.ReleaseComObject(objWDApp)
                    Runtime.InteropServices.Marshal.ReleaseComObject(objWDDoc)
                End If
                mlobjLvw1 = Nothing
                objWDSelection = Nothing
                objWDApp = Nothing
                objWDDoc = Nothing
                GC.Collect()
            Catch ex As Exception
                If Not (objWDApp Is Nothing) Then
                    Try
                        ' Word is quit only if it has not yet been shown to the user, and the
                        ' reference is released either way.
                        If Not objWDApp.Visible Then objWDApp.Quit(0)
                        Runtime.InteropServices.Marshal.ReleaseComObject(objWDApp)
                    Catch
                    End Try
                    objWDApp = Nothing
                End If
                ' Show any error message
                Invoke(mEvtSuccessFailure, "Word")
                ' "Word" is not "S", so the user sees the failure message and the form closes.
                Logger.WriteLog("Error while exporting data to Word " & FormName & " " & ex.Message.ToString)
            Finally
                ' Check to make sure these is not hanging process in memory
                Invoke(mEvtCloseForm, "CloseForceFully")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Types one bold, underlined line with the uppercased title, the user and the time, then an
    ''' empty paragraph. Bold and underline are switched off afterwards, so the table below starts
    ''' plain.
    ''' </summary>
    Private Sub CreateWordTblHeader(ByRef PobjWdSelection As Object, _
                                    ByVal pstrTitle As String, _
                                    Optional ByVal pblnEndKey As Boolean = False)
        If (pblnEndKey = True) Then
            PobjWdSelection.EndKey(6)
        End If
        With PobjWdSelection.Font
            .Name = "Tahoma"
            .Size = 8
            .Bold = 1
            .Underline = True
        End With
        PobjWdSelection.TypeText(UCase(pstrTitle) & "  User: " & UserName & "  Export Time: " & Date.Now.ToString & vbNewLine)
        PobjWdSelection.TypeParagraph() 'add empty row
        With PobjWdSelection.Font
            .Bold = 0
            .Underline = False
        End With
    End Sub

    ''' <summary>
    ''' Builds a table with items + 1 rows and one column per list column at the selection. Row 1 is
    ''' the header, and item i fills row i + 2.
    ''' </summary>
    Private Sub CreateWordTable(ByRef pobjWordDoc As Object, _
                                ByRef pobjWordSelection As Object, _
                                ByVal pobjLvwCtl As Control)
        Try
            Dim lintTmp1, lintTmp2 As Integer
            Dim lintCount As Short
            lintTmp1 = 0
            lintTmp1 = DirectCast(pobjLvwCtl, ListView).Columns.Count
            lintTmp2 = 0
            lintTmp2 = DirectCast(pobjLvwCtl, ListView).Items.Count
            Dim EmptyColList As New ArrayList
            Dim tmpRge, MyCell As Object
            tmpRge = _
                pobjWordDoc.Range(pobjWordSelection.Range.Start, pobjWordSelection.Range.End)

            ' MyCell is the new table; every later Cell, Rows and Columns call goes through it.
            MyCell = pobjWordDoc.Tables.Add(Range:=tmpRge, _
                                            NumRows:=lintTmp2 + 1, _
                                            NumColumns:=lintTmp1, _
                                            DefaultTableBehavior:=1, _
                                            AutoFitBehavior:=2)
            ' progress bar setup
            Invoke(mEvtInitPbar, CStr(lintTmp2 + 1))
            ' Hidden columns are added to the table, left blank, and removed after the rows are
            ' filled.
            For iLoop As Short = 1 To lintTmp1
                With DirectCast(pobjLvwCtl, ListView)
                    If .Columns(iLoop - 1).Width > 0 Then
                        ' Add both table header and Rows in one function
                        MyCell.Cell(1, iLoop).Range.Text = .Columns.Item(iLoop - 1).Text
                    Else
                        EmptyColList.Add(iLoop)
                    End If
                End With
            Next

            ' Data rows start at table row 2, below the header.
            lintCount = 1
            For lintTest As Short = 0 To lintTmp2 - 1
                lintCount += 1
                Invoke(mEvtUpdPbar, CStr(1))
                MyCell.Rows(lintCount) _
                      .Range _
                      .Font _
                      .Name = "Tahoma"
                MyCell.Rows(lintCount) _
                      .Range _
                      .Font _
                      .Size = 8
                For lintTest2 As Short = 0 To lintTmp1 - 1
                    With DirectCast(pobjLvwCtl, ListView)
                        ' If the first column of listview is hidden and second column start with first.Index then following code will break
                        ' Keep list view columns always visible or extend this code 
                        If (.Columns(lintTest2).Width > 0 _
                                AndAlso .Items(lintTest).SubItems.Count > 1) Then
                            ' Add both table header and Rows in one function
                            MyCell.Cell(lintCount, lintTest2 + 1) _
                                  .Range _
                                  .Text = .Items(lintTest).SubItems(lintTest2).Text
                            ' Cells are written only for visible columns of items with more than
                            ' one subitem. The row takes the item's ForeColor each time a cell is
                            ' written.
                            MyCell.Rows(lintCount) _
                                  .Range _
                                  .Font _
                                  .Color = ColorTranslator.ToOle(.Items(lintTest).ForeColor())
                            ' Bold for total rows and rows without a first column value
                            If (.Items(lintTest).SubItems(lintTest2).Text.Trim.ToUpper = "TOTAL" _
                                    OrElse .Items(lintTest).SubItems(0).Text = "") Then
                                MyCell.Rows(lintCount) _
                                      .Range _
                                      .Font _
                                      .Bold = True
                            End If
                        End If
                    End With
                Next
            Next
            ' Delete empty columns
            For lintDelete As Short = 0 To EmptyColList.Count - 1
                ' Same index shift as the Excel helpers: hidden columns 2 and 5 delete table
                ' column 2, then column 4.
                MyCell.Columns(CInt(EmptyColList(lintDelete)) - lintDelete).Delete()
            Next
            ' Header formatting is applied after the deletions, so it lands on the remaining
            ' header cells.
            MyCell.Rows(1) _
                  .Range _
                  .Font _
                  .Bold = 1
            MyCell.Rows(1) _
                  .Range _
                  .Font _
                  .Name = "Tahoma"
            MyCell.Rows(1) _
                 .Range _
                 .Font _
                 .Size = 8
            ' Word's stand-in here is no COM object and has nothing to release.
            If Runtime.InteropServices.Marshal.IsComObject(MyCell) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(tmpRge)
                Runtime.InteropServices.Marshal.ReleaseComObject(MyCell)
            End If
            EmptyColList.Clear()
            EmptyColList = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "Button Click Event"
    Private Sub btnExport_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnExport.Click
        ' A running export thread is aborted before the new thread is started.
        If (Not (mExportThread Is Nothing)) Then
            mExportThread.Abort()
            mExportThread = Nothing
        End If

        ' Excel is checked after Word, so if both radio buttons were checked, the Excel thread
        ' would replace the Word one.
        If (rbWord.Checked = True) Then
            mExportThread = New Thread(AddressOf ExportToWord)
        End If

        If (rbExcel.Checked = True) Then
            mExportThread = New Thread(AddressOf ExportToExcel)
        End If
        mExportThread.Start()
    End Sub
#End Region

End Class
