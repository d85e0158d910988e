' Shows a searchable grid of mutual fund schemes and opens a buy/sell window for the selected row.
' A search click writes a header description into a shared StringBuilder. A BackgroundWorker then
' passes that builder to gobjUtilityScript, which returns it with the matching scheme rows, and
' the completion handler parses the combined text into the virtual list. After each load, and
' whenever the list finishes a column resize or move, column order and widths are reapplied from a
' per-user text file that is first copied from a default in the startup folder. Buy and sell, from
' buttons or keys, take the SchemeCode, NAV and first-column values of the selected row and pass
' them to one reused frmStarMFBuySell window.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class frmStarMF
    Implements IBaseForm

    Public Shared mobjSQLLiteCon As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Holds the grid text across the search. FillListViewHeaders creates it, the worker replaces
    ''' it with the builder returned from the contract lookup, and the completion handler parses it.
    ''' FillListViewHeaders must therefore run before RunWorkerAsync.
    ''' </summary>
    Private lstrStringBuilder As System.Text.StringBuilder
    Private mobjScriptMasterBW As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' True from the start of a search until its completion handler runs, on success or error, so
    ''' repeated clicks cannot start a second worker run.
    ''' </summary>
    Private mblnsearchincomplete As Boolean
    Private mobjfrmStarMFBuySell As frmStarMFBuySell
    ''' <summary>
    ''' Names of columns whose width is forced to 0 when the saved layout is applied; the completion
    ''' handler clears it before each apply.
    ''' </summary>
    Private mobjHideColList As ArrayList = New ArrayList
    ''' <summary>
    ''' Column names in the order they were matched from the layout file. If the file gave none, the
    ''' list's own headers are used after the first load.
    ''' </summary>
    Private mobjStarMFPosColHeaders() As String
    Const LVM_FIRST As Integer = &H1000
    Const LVCF_ORDER As Integer = &H20
    Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

    ''' <summary>
    ''' Sequential layout so the fields marshal in the order of the Win32 LVCOLUMN structure that
    ''' SendMessage expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
     Public Structure LV_COLUMN
        Public mask, fmt, cx As Integer
        Public pszText As String
        Public cchTextMax, iSubItem, iImage, iOrder As Integer
    End Structure

    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Int32, ByVal wParam As Int32, ByRef objLVCOLUMN As LV_COLUMN) As Int32
    End Function

    ''' <summary>
    ''' Sets the list's shared colour option and fills the AMC code and scheme type choices once,
    ''' before the form loads.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        FasTradeListview.ObjectListView.UseColor = True
        AddContractAutoCompleteTextBox()
    End Sub

    Private Sub frmStarMF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Replaces the worker created by the field initializer. The DoWork and completion handlers
        ' are attached only to this new instance.
        mobjScriptMasterBW = New System.ComponentModel.BackgroundWorker
        mobjScriptMasterBW.WorkerReportsProgress = True
        InheritedVirtualList1.GridLines = False


        AddHandler mobjScriptMasterBW.DoWork, AddressOf mobjScriptMasterBW_dowork
        AddHandler mobjScriptMasterBW.RunWorkerCompleted, AddressOf mobjScriptMasterBW_RunWorkerCompleted
        Me.Focus()
        cmbSerachAmcCode.Focus()

    End Sub


    Private Sub btnBuy_Click(sender As Object, e As EventArgs) Handles btnBuy.Click
        PlaceOrder(True, False)
    End Sub

    Private Sub btnSell_Click(sender As Object, e As EventArgs) Handles btnSell.Click
        PlaceOrder(False, False)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Ignores the click while an earlier search is still running, because both runs would
        ' share lstrStringBuilder.
        If mblnsearchincomplete Then
            Return
        End If

        mblnsearchincomplete = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Starts a new builder holding only the header block; the worker appends rows to this
        ' builder.
        FillListViewHeaders()
        Me.Invalidate()

        mobjScriptMasterBW.RunWorkerAsync()
        InheritedVirtualList1.GridLines = False


    End Sub


    Private Sub cmbSerachAmcCode_SelectedIndexChanged() Handles cmbSerachAmcCode.SelectedIndexChanged
        ' Clears the old scheme name first so a name from the previous AMC is not sent as a filter
        ' with the new AMC code.
        CmbSearchSchemeName.Text = ""
        CmbSearchSchemeName.Choices = Nothing
        CmbSearchSchemeName.Choices = gobjUtilityScript.GetStarMFSchemeName(cmbSerachAmcCode.Text, False)

    End Sub


    ''' <summary>
    ''' Builds the column description that the grid parser reads. Every section ends in "~" and has
    ''' one "|"-separated entry per column.
    ''' </summary>
    Private Sub FillListViewHeaders()
        InheritedVirtualList1.Clear()

        With InheritedVirtualList1

            .Clear()
            .View = System.Windows.Forms.View.Details
            .GridLines = True
            .FullRowSelect = True
            .Visible = True
            .Enabled = True


            lstrStringBuilder = New System.Text.StringBuilder
            ' The 29 here matches the 29 column names appended below.
            lstrStringBuilder.Append("0||1|29~")

            lstrStringBuilder.Append("UniqueNo")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SchemeCode")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("RTA Scheme Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("AMC Scheme Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("ISIN")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("AMC Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Scheme Name")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase Transaction mode")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Minimum Purchase Amount")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Additional Purchase Amount Multiple")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Maximum Purchase Amount")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase Allowed")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase CutoffTime")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption Transaction Mode")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Minimum Redemption Qty")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption Qty Multiplier")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Maximum Redemption Qty")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption Allowed")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Redemption CutoffTime")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("RTA Agent Code")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("AMC Active Flag")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Dividend Reinvestment Flag")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Scheme Type")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SIP FLAG")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("STP FLAG")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SWP FLAG")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("SETTLEMENT TYPE")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("Purchase Amount Multiplier")
            lstrStringBuilder.Append("|")
            lstrStringBuilder.Append("NAV")
            lstrStringBuilder.Append("~")

            ' One code per column, in the same order as the names: the first 8 columns use one
            ' code and the other 21 use the other.
            lstrStringBuilder.Append("SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO")
            lstrStringBuilder.Append("~")
            ' Each of the 29 columns gets 100, and the next section numbers the columns 1 to 29.
            lstrStringBuilder.Append("100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100")
            lstrStringBuilder.Append("~")
            lstrStringBuilder.Append("1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24|25|26|27|28|29")
            lstrStringBuilder.Append("~")
        End With
    End Sub
    Private Sub mobjScriptMasterBW_dowork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Runs on the worker thread. The returned builder replaces the shared one, so the
        ' completion handler parses whatever the lookup returned.
        lstrStringBuilder = gobjUtilityScript.GetStraMFContracts(lstrStringBuilder, txtSearchSchemeCode.Text, cmbSerachAmcCode.Text, CmbSearchSchemeName.Text, String.Empty)
    End Sub

    Private Sub mobjScriptMasterBW_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

        ' On failure the grid is left unchanged, but the cursor and the busy flag are still reset
        ' so a new search can start.
        If e.Error IsNot Nothing Then
            Infrastructure.Logger.WriteLog("Error in frmStarMF.mobjScriptMasterBW_RunWorkerCompleted : " & e.Error.Message)
            CommonDialog.MyMessage.Show(e.Error.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            mblnsearchincomplete = False
            Return
        End If

        InheritedVirtualList1.BeginUpdate()

        InheritedVirtualList1.ColumnsChanged = True
        ' Drops the final character before parsing. If the lookup appended nothing, this is the
        ' "~" that ends the header block.
        lstrStringBuilder.Remove(lstrStringBuilder.Length - 1, 1)
        Dim objTempUpdateRecordHelper As New RecordSplitter.RecordHelper(lstrStringBuilder.ToString)
        InheritedVirtualList1.SetMessage(objTempUpdateRecordHelper)
        InheritedVirtualList1.EndUpdate()
        ' Clears the hide list before the layout is applied, so every column found in the file
        ' gets its saved width.
        mobjHideColList.Clear()

        SetColumnDtlsFrmFile()

        If mobjStarMFPosColHeaders Is Nothing Then
            mobjStarMFPosColHeaders = InheritedVirtualList1.GetColumnHeaders()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        InheritedVirtualList1.Select()
        mobjScriptMasterBW.Dispose()
        mblnsearchincomplete = False

    End Sub

    ''' <summary>
    ''' Reads the first line of the per-user layout file. Entries are separated by "|", and each
    ''' entry is "name,order,width,..." with at least four comma fields. For example "NAV,3,80,x"
    ''' moves the NAV column to display position 3 and makes it 80 wide, unless NAV is in the hide
    ''' list. Names are matched case-insensitively after trimming. Any error, such as a non-numeric
    ''' order or a failed copy, is swallowed, and the remaining entries are not applied.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Try

            Dim startReadFile As System.IO.StreamReader
            Dim lstrFilePath As String = ""

            lstrFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\ListStarMFrcollist.txt"


            Dim lstrPos() As String
            If System.IO.File.Exists(lstrFilePath) Then

                startReadFile = New System.IO.StreamReader(lstrFilePath)
                Try
                Dim lstrData As String
                lstrData = startReadFile.ReadLine()


                ' A missing or blank first line leaves the current layout and
                ' mobjStarMFPosColHeaders as they are.
                If lstrData Is Nothing OrElse lstrData.Trim() = "" = True Then

                Else
                    lstrPos = lstrData.Split("|"c)

                    Dim lstrCol() As String
                    Dim lblnResult As Boolean
                    If lstrPos.Length > 0 Then
                        Dim mobjStarMFPosColList As ArrayList = New ArrayList

                        InheritedVirtualList1.BeginUpdate()
                        For Each lstrPosDtls As String In lstrPos
                            lstrCol = lstrPosDtls.Split(","c)
                            If lstrCol.Length >= 4 Then
                                For Each lobjColHeader As System.Windows.Forms.ColumnHeader In InheritedVirtualList1.Columns
                                    If lstrCol(0).Trim().ToUpper() = lobjColHeader.Text.Trim().ToUpper() Then
                                        Dim objLVICOLUMN As New LV_COLUMN
                                        ' LVCF_ORDER tells the control that only iOrder is
                                        ' meaningful. Display position changes, but the collection
                                        ' index used elsewhere does not.
                                        objLVICOLUMN.mask = LVCF_ORDER
                                        objLVICOLUMN.iOrder = CInt(lstrCol(1))

                                        lblnResult = SendMessage(InheritedVirtualList1.Handle, LVM_SETCOLUMN, lobjColHeader.Index, objLVICOLUMN) <> 0

                                        If mobjHideColList.Contains(lobjColHeader.Text) = False Then
                                            lobjColHeader.Width = CInt(lstrCol(2))
                                        Else
                                            lobjColHeader.Width = 0
                                        End If

                                        mobjStarMFPosColList.Add(lobjColHeader.Text)
                                        ' Only the first column with a matching name is updated
                                        ' for each entry.
                                        Exit For
                                    End If
                                Next
                            End If

                        Next

                        InheritedVirtualList1.EndUpdate()
                        mobjStarMFPosColHeaders = DirectCast(mobjStarMFPosColList.ToArray(GetType(String)), String())
                    End If
                End If

                Finally
                ' The Finally block closes the reader even when parsing throws, so the file is not
                ' left locked.
                startReadFile.Close()
                startReadFile = Nothing
                End Try
            Else
                ' On first use, copies the default layout from the startup folder into the user's
                ' folder, then reads it again. If the copy throws, the catch below ends the call,
                ' so the recursion cannot repeat.
                System.IO.File.Copy(Application.StartupPath & "\ListStarMFrcollist.txt", lstrFilePath)
                SetColumnDtlsFrmFile()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles InheritedVirtualList1.ColumnResizePositionComplete
        ' Reapplies the saved layout from the file each time the list reports that a column resize
        ' or move has finished.
        SetColumnDtlsFrmFile()
    End Sub
    Private Sub AddContractAutoCompleteTextBox()
        cmbSerachAmcCode.Choices = gobjUtilityScript.GetDistinctStarMFAMCCode()
        cmbSchemeType.Choices = gobjUtilityScript.GetDistinctStarMFSchemeType()
    End Sub

    Public Sub PlaceOrder(ByVal pblnIsPurchase As Boolean, ByVal pblnIsEdit As Boolean)

        ' With rows but no selection, the first row is selected. With no rows, nothing happens.
        If (InheritedVirtualList1.SelectedIndices.Count = 0 AndAlso InheritedVirtualList1.GetItemCount() > 0) Then
            InheritedVirtualList1.SelectedIndex = 0
        ElseIf InheritedVirtualList1.GetItemCount() = 0 Then
            Return
        End If

        Dim i, intSchmeColumnIndex, intNAVColumnindex, intSchemeTypeColumnIndex, intSUbSchemeTypeColumnIndex As Integer
        intSchmeColumnIndex = -1
        intNAVColumnindex = -1
        intSchemeTypeColumnIndex = -1
        intSUbSchemeTypeColumnIndex = -1
        ' Looks up columns by their exact header text. With the header order built above,
        ' SchemeCode is index 1 and NAV is index 28, so the loop stops at i = 28. Both checks use
        ' > 0, which works because neither column is at index 0.
        For i = 0 To InheritedVirtualList1.Columns.Count - 1
            If InheritedVirtualList1.Columns(i).Text = "SchemeCode" Then
                intSchmeColumnIndex = i
            End If

            If InheritedVirtualList1.Columns(i).Text = "NAV" Then
                intNAVColumnindex = i
            End If
            If intSchmeColumnIndex > 0 AndAlso intNAVColumnindex > 0 Then
                Exit For
            End If
        Next

        ' One buy/sell window is kept. A new one is created only when none exists or the last was
        ' closed, so the OrderSent handler is attached once per window.
        If mobjfrmStarMFBuySell Is Nothing OrElse mobjfrmStarMFBuySell.IsDisposed Then
            ' Passes the SchemeCode, NAV and column-0 (UniqueNo) values of the first selected row,
            ' plus the purchase and edit flags.
            mobjfrmStarMFBuySell = New frmStarMFBuySell(InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), intSchmeColumnIndex), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), intNAVColumnindex), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), 0), pblnIsPurchase, pblnIsEdit, "", Nothing)
            mobjfrmStarMFBuySell.MdiParent = gfrmMDIMain
            AddHandler mobjfrmStarMFBuySell.OrderSent, AddressOf gfrmMDIMain.OrderSentShowBroadCastMsg
            mobjfrmStarMFBuySell.IS_OpenInTab = False
            mobjfrmStarMFBuySell.TopMost = True
            mobjfrmStarMFBuySell.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            mobjfrmStarMFBuySell.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            mobjfrmStarMFBuySell.Show()
        Else
            ' An existing window is reloaded with the current row's values and brought forward
            ' instead of being recreated.
            mobjfrmStarMFBuySell.SetValuesTotheControl(InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), intSchmeColumnIndex), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), intNAVColumnindex), InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), 0), pblnIsPurchase, pblnIsEdit)
            mobjfrmStarMFBuySell.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            mobjfrmStarMFBuySell.Show()
            mobjfrmStarMFBuySell.BringToFront()
        End If
    End Sub


    Private Sub frmStarMF_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 or the numpad plus key buys, and F2 or the numpad minus key sells. Handled stops
        ' further processing of the key.
        If (e.KeyCode = Keys.F1 OrElse e.KeyValue = Keys.Add) Then
            PlaceOrder(True, False)
            e.Handled = True
        ElseIf (e.KeyCode = Keys.F2 OrElse e.KeyValue = Keys.Subtract) Then
            PlaceOrder(False, False)
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Answers named queries for this form. The name is trimmed and upper-cased, so " symbol "
    ''' matches SYMBOL. Unknown names, an empty list, or an error return Nothing, and errors are
    ''' logged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjValue As Object = Nothing
        If (InheritedVirtualList1.SelectedIndices.Count = 0 AndAlso InheritedVirtualList1.GetItemCount() > 0) Then
            InheritedVirtualList1.SelectedIndex = 0
        ElseIf InheritedVirtualList1.GetItemCount() = 0 Then
            Return lobjValue
        End If

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                Dim lstrname As String
                lstrname = pstrName.Trim.ToUpper
                If lstrname = "EXCHANGE" Then
                    lobjValue = Constants.General.EX_ZALVITRO_VALUE
                ElseIf lstrname = "MARKET" Then
                    lobjValue = Constants.General.MKT_EGR_VALUE
                ElseIf lstrname = "SYMBOL" Then
                    Dim i, intContractColId As Integer
                    intContractColId = -1
                    For i = 0 To InheritedVirtualList1.Columns.Count - 1
                        If InheritedVirtualList1.Columns(i).Text = "SchemeCode" Then
                            intContractColId = i
                            Exit For
                        End If
                    Next
                    ' Returns the SchemeCode cell of the first selected row, which the check above
                    ' has ensured exists.
                    lobjValue = InheritedVirtualList1.GetItemAt(InheritedVirtualList1.SelectedIndices(0), intContractColId)
                End If
            End If
        Catch lexp As Exception
            Infrastructure.Logger.WriteLog("Error in frmStarMF.GetValue : " & lexp.Message)
            Return lobjValue
        End Try
        Return lobjValue
    End Function

End Class
