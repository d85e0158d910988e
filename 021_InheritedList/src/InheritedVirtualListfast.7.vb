' Extends the fast object list view with helpers for order screens: checking or unchecking every
' row, turning order and retention type text into codes, padding text, finding columns by header
' text and reading cell values from checked, selected or all rows. Column lookups trim and
' upper-case both sides, so matching ignores case and outer spaces, and they return -999 when no
' column matches. The value readers pass row and column indexes to GetItemAt and give Nothing when
' no row qualifies. Context menu, form closing and scroll handlers act on the same Items, Columns,
' CheckBoxes and myListViewItemHash state.
Imports FasTradeListview
Imports Vs2010Renderers.Controls
Imports System.Text
Imports Utilities

Imports GUI.ConstantsGUI
Imports Infrastructure.Interface
Imports Constants
Imports System.Linq


Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

    Public Delegate Sub RefreshListViewEventHandler()
    Public Delegate Sub FontSettingsChangedEventHandler()
    ''' <summary>
    ''' ByRef lets a handler replace the collection reference that the raiser then sees, not just
    ''' change its contents.
    ''' </summary>
    Public Delegate Sub GetColumnPropertiesEventHandler(ByRef lobjColHeaderColl As ListView.ColumnHeaderCollection)
    Public Delegate Sub ColumnResizePositionCompleteEventHandler()

    ''' <summary>
    ''' When True, ParentFormClosing leaves the objects and myListViewItemHash in place, so the list
    ''' keeps its data after the form closes.
    ''' </summary>
    Public Property RetainListViewEvenAfterClosingForm As Boolean


    ''' <summary>
    ''' Toggles only rows not already in the wanted state, so every row ends up checked when
    ''' lbSelectAll is True and unchecked when it is False. With rows checked as True, False, True
    ''' and lbSelectAll True, only row 1 is toggled. The result is always True.
    ''' </summary>
    Public Function SelectAllOrders(ByVal lbSelectAll As Boolean) As Boolean
        ' The count is read once, so the loop visits only the rows present when the call starts.
        Dim lintRowCnt As Integer = Me.Items.Count
        Dim lobjSelectedItem As Object
        For lintCounter As Integer = 0 To lintRowCnt - 1
            Dim lobjListViewItem As ListViewItem = Me.Items(lintCounter)

            If lbSelectAll Then
                If lobjListViewItem.Checked Then
                    Continue For
                ElseIf Not lobjListViewItem.Checked Then
                    If lintCounter > -1 Then
                        lobjSelectedItem = GetModelObject(lintCounter)
                    End If

                    ToggleCheckObject(lobjSelectedItem)
                End If
            Else
                If Not lobjListViewItem.Checked Then
                    Continue For
                ElseIf lobjListViewItem.Checked Then
                    If lintCounter > -1 Then
                        lobjSelectedItem = GetModelObject(lintCounter)
                    End If

                    ToggleCheckObject(lobjSelectedItem)
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Compares the trimmed, upper-cased input with each upper-cased constant in turn, and the
    ''' first match wins. ORDER_TYPE_RL and ORDER_TYPE_SL map to the literals "1" and "3". Text that
    ''' matches nothing is returned exactly as passed, untrimmed. A Nothing argument makes Trim
    ''' raise, and the Catch then returns Nothing.
    ''' </summary>
    Public Overloads Shared Function GetOrderTypeIdContract(ByVal pstrOrderType As String) As String
        Try
            Dim lstrOrderType As String = pstrOrderType.Trim.ToUpper
            Dim lstrValue As String

            If lstrOrderType = Constants.General.ORDER_TYPE_LIMIT.ToUpper Then
                lstrValue = Constants.General.ORDER_TYPE_LIMIT_VALUE
            ElseIf lstrOrderType = Constants.General.ORDER_TYPE_MKT.ToUpper Then
                lstrValue = Constants.General.ORDER_TYPE_MKT_VALUE
            ElseIf lstrOrderType = Constants.General.RETEN_IOC.ToUpper Then
                lstrValue = Constants.General.RETEN_IOC_VALUE
            ElseIf lstrOrderType = Constants.General.ORDER_TYPE_STOPLOSS_CONV.ToUpper Then
                lstrValue = Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE
            ElseIf lstrOrderType = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper Then
                lstrValue = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
            ElseIf lstrOrderType = Constants.General.ORDER_TYPE_RL.ToUpper Then
                lstrValue = "1"
            ElseIf lstrOrderType = Constants.General.ORDER_TYPE_SL.ToUpper Then
                lstrValue = "3"
            ElseIf lstrOrderType = Constants.General.ORDER_TYPE_OCO.ToUpper Then
                lstrValue = Constants.General.ORDER_TYPE_OCO_VALUE
            Else
                lstrValue = pstrOrderType
            End If

            Return lstrValue
        Catch ex As System.Exception
            Return pstrOrderType
        End Try
    End Function

    ''' <summary>
    ''' Only the two session retention names map to a value, and any other text gives an empty
    ''' string. With no Try here, a Nothing argument raises to the caller.
    ''' </summary>
    Public Overloads Shared Function GetRetentionTypeId(ByVal pstrRetentionTypeString As String) As String
        Dim lstrRetentionType As String = pstrRetentionTypeString.Trim.ToUpper
        If lstrRetentionType = Constants.General.EOSESS.ToUpper Then
            Return Constants.General.EOSESS_VALUE
        ElseIf lstrRetentionType = Constants.General.EOTODY.ToUpper Then
            Return Constants.General.EOTODY_VALUE
        Else
            Return ""
        End If
    End Function

    ' Appends the blank character ' ' and makes the length of the result string as length as pintLenReq. 
    Public Function appendBlankSpaces(ByVal pstrValue As String, ByVal pintLenReq As Integer) As String
        ' Example: ("AB", 5) gives "AB" plus three spaces, and ("ABCDEF", 3) gives "ABC". A string
        ' already at the length passes through Substring unchanged.
        If pstrValue.Length < pintLenReq Then
            While pstrValue.Length < pintLenReq
                pstrValue = pstrValue & " "
            End While
            Return pstrValue
        Else
            Return pstrValue.Substring(0, pintLenReq)
        End If
    End Function

#Region " Context Menu Stuff "

    Private Sub mntSaveToTextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveToTextFile.Click
        SaveToTextFile(False)
    End Sub

    Private Sub mntCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        copySelitemsToClipboard()
    End Sub

    Private Sub mntGetColumnsWidth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mntGetColumnsWidth.Click
        ' One pass over Columns builds the message text and also writes each "name = width" line
        ' to the log, between dashed separator lines.
        Dim m_Text As System.Text.StringBuilder = New System.Text.StringBuilder
        Infrastructure.Logger.WriteLog("COLUMN WIDTH")
        Infrastructure.Logger.WriteLog("----------------------")
        For Each lobjColumn As ColumnHeader In Columns
            m_Text.AppendLine(lobjColumn.Text & " = " & lobjColumn.Width)
            Infrastructure.Logger.WriteLog(lobjColumn.Text & " = " & lobjColumn.Width)
        Next lobjColumn
        Infrastructure.Logger.WriteLog("----------------------")
        MessageBox.Show(m_Text.ToString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub InheritedList_BeforeLabelEdit(ByVal sender As Object, ByVal e As LabelEditEventArgs) Handles Me.BeforeLabelEdit
        ' Cancelling every label edit stops users renaming cells in place.
        e.CancelEdit = True
    End Sub

#End Region

    Private Class MyColumnHeader
        Inherits ColumnHeader

        ''' <summary>
        ''' Stays -1 unless the constructor receives a numeric id string.
        ''' </summary>
        Private mintColumnId As Integer = -1
        Public ReadOnly Property ColumnId() As Integer
            Get
                Return mintColumnId
            End Get
        End Property

        Public Sub New(ByVal pstrName As String, ByVal pstrColumnId As String)

            Me.Text = pstrName

            ' AndAlso short-circuits, so Trim is never called on Nothing. IsNumeric accepts
            ' decimals, and CInt then rounds them, so "12.6" becomes 13.
            If Not pstrColumnId Is Nothing AndAlso pstrColumnId.Trim.Length > 0 AndAlso IsNumeric(pstrColumnId) Then
                mintColumnId = CInt(pstrColumnId)
            End If

        End Sub

    End Class

    ''' <summary>
    ''' The value is always read from the "Intra/CNC" column at row pintCheckBoxIndex. It is
    ''' returned only when checkboxes are shown and at least one row is checked. Otherwise, or
    ''' on any exception, the result is Nothing.
    ''' </summary>
    Public Function GetCheckBoxSelectedValue(ByVal pstrColumnHeader As String, ByVal pintCheckBoxIndex As Integer) As String

        Dim lintColumnIndex As Integer
        Dim lstrValue As String
        Try
            If Not pstrColumnHeader Is Nothing Then

                ' Convert the DB Column Name to UpperCase and Trim so that it matches that in the XML File
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper

                If (Me.CheckBoxes) Then
                    lintColumnIndex = GetColumnIndex("Intra/CNC")
                    If (Me.CheckedItems.Count >= 1) Then
                        lstrValue = GetItemAt(pintCheckBoxIndex, lintColumnIndex)
                        Return lstrValue
                    End If
                End If

            End If

            lstrValue = Nothing

        Catch ex As System.Exception
            lstrValue = Nothing
        End Try

        Return lstrValue
    End Function

    ''' <summary>
    ''' The checked-row path runs first and needs exactly one checked row and a matching header.
    ''' Otherwise control falls to the selection path, which needs exactly one selected row.
    ''' Example: with two checked rows and one selected row, the selected row's value is returned.
    ''' If neither path matches, or anything raises, the result is Nothing.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String
        Dim lstrValue As String
        Try
            If Not pstrColumnHeader Is Nothing Then

                ' Convert the DB Column Name to UpperCase and Trim so that it matches that in the XML File
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper

                If (Me.CheckBoxes) Then
                    If (Me.CheckedItems.Count = 1) Then
                        For lintCntr As Integer = 0 To Me.Columns.Count - 1
                            If pstrColumnHeader = Me.Columns.Item(lintCntr).Text.Trim.ToUpper Then
                                lstrValue = GetItemAt(Me.CheckedIndices(0), lintCntr)
                                Return lstrValue
                            End If
                        Next
                    End If
                End If

                If (Me.SelectedIndices.Count = 1) Then
                    For lintCntr As Integer = 0 To Me.Columns.Count - 1
                        If pstrColumnHeader = Me.Columns.Item(lintCntr).Text.Trim.ToUpper Then
                            lstrValue = GetItemAt(Me.SelectedIndices(0), lintCntr)
                            Return lstrValue
                        End If
                    Next
                End If

            End If

            lstrValue = Nothing

        Catch ex As System.Exception
            lstrValue = Nothing
        End Try

        Return lstrValue
    End Function

    ''' <summary>
    ''' Matches a column whose header equals either name, and the first such column in order wins.
    ''' Returns -999 when none match. Returns 0 if an exception occurs, such as when a Nothing name
    ''' makes Trim raise.
    ''' </summary>
    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, ByVal pstrAlternateNM As String) As Integer
        Try
            Dim lColumnObj As ColumnHeader
            Dim lintColumnIndex As Integer = -999

            For Each lColumnObj In Me.Columns
                If lColumnObj.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse lColumnObj.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                    lintColumnIndex = lColumnObj.Index
                    Exit For
                End If
            Next

            Return lintColumnIndex
        Catch ex As System.Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns -999 for a blank name, an absent column or an exception. With duplicate headers, the
    ''' lowest index wins.
    ''' </summary>
    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Integer
        Dim lintColumnIndex As Integer = -999
        Try
            If Not String.IsNullOrWhiteSpace(pstrColumnHeader) Then

                ' Convert the DB Column Name to UpperCase and Trim so that it matches that in the XML File
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper

                For intColnum As Integer = 0 To Me.Columns.Count - 1

                    If pstrColumnHeader = Me.Columns.Item(intColnum).Text.Trim.ToUpper Then
                        lintColumnIndex = intColnum
                        Exit For
                    End If

                Next
            End If
        Catch ex As System.Exception
        End Try

        Return lintColumnIndex
    End Function

    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        Dim lintColumnIndex As Integer = -999
        ' Sized from Items.Count before the lookup, so an unmatched header still returns an array
        ' of that length with every entry Nothing. With zero items, New String(-1) {} gives an
        ' empty array.
        Dim lstrAllTheValues As String() = New String(Me.Items.Count - 1) {}

        Try
            If Not String.IsNullOrWhiteSpace(pstrColumnHeader) Then
                ' Convert the DB Column Name to UpperCase and Trim so that it matches that in the XML File
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper

                For intColnum As Integer = 0 To Me.Columns.Count - 1

                    If pstrColumnHeader = Me.Columns.Item(intColnum).Text.Trim.ToUpper Then
                        lintColumnIndex = intColnum
                        Exit For
                    End If

                Next

                If Not lintColumnIndex = -999 Then

                    ' Reads every row, not only selected ones, by passing each row index to
                    ' GetItemAt.
                    For intRowIndx As Integer = 0 To Me.Items.Count - 1
                        lstrAllTheValues(intRowIndx) = GetItemAt(intRowIndx, lintColumnIndex)
                    Next
                End If

            End If

            Return lstrAllTheValues

        Catch ex As System.Exception
            ' Any exception while reading discards the partly filled array and returns Nothing.
            Return Nothing
        End Try

    End Function

#Region "ContextMenu"

    ''' <summary>
    ''' After the base handling, the control checks whether its form has a context menu with at
    ''' least one item. If so, that menu is merged into the control's own menu between two separator
    ''' items.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        If Not Me.FindForm Is Nothing Then
            If Not Me.ContextMenu Is Nothing Then
                If Not ((Me.FindForm.ContextMenu Is Nothing) OrElse (Me.FindForm.ContextMenu.MenuItems.Count <= 0)) Then
                    Me.ContextMenu.MenuItems.Add("-")
                    Me.ContextMenu.MergeMenu(Me.FindForm.ContextMenu)

                    Me.ContextMenu.MenuItems.Add("-")

                End If
            End If
        End If
    End Sub

    Private Sub mntToggleCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.Click
        ' Flips the checkbox display, and SelectAllOrders and the checked-row readers depend on
        ' it.
        Me.CheckBoxes = Not Me.CheckBoxes
    End Sub

    ''' <summary>
    ''' The caption is set just before the drop-down opens, so it always describes what a click will
    ''' do next.
    ''' </summary>
    Private Sub mntToggleCheckBox_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.DropDownOpening
        If Me.CheckBoxes Then
            mntToggleCheckBox.Text = "Hide CheckBoxes"
        Else
            mntToggleCheckBox.Text = "Show CheckBoxes"
        End If
    End Sub

#End Region

#Region "Event Subscriber"

    ''' <summary>
    ''' There is no Handles clause, so this runs only where attached with AddHandler. The hash is
    ''' emptied before its reference is dropped.
    ''' </summary>
    Private Sub ParentFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Not Me.RetainListViewEvenAfterClosingForm Then
            ' Clear All the objects
            Me.ClearObjects()
            If (Not myListViewItemHash Is Nothing) Then
                myListViewItemHash.Clear()
                myListViewItemHash = Nothing
            End If
        End If
    End Sub

    Private Sub ParentFormMove(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ' This Event is to make sure Selected or Focused Records are unselected and unfocused when they go beyond the boundaries of the ListView because of the native SRD Code.
    Private Sub InheritedVirtualListfast_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Me.Scroll

        ' The scroll comes through keyboard handling when the current call stack text contains
        ' "HandleKeyDown". In that case the method returns early and keyboard navigation keeps its
        ' selection.
        Dim lobjStackTrace As StackTrace = New StackTrace()
        If (lobjStackTrace.ToString().Contains("HandleKeyDown")) Then
            Return
        End If

        Dim lobjOLVListitem As OLVListItem
        ' The indices are copied first, because deselecting items inside the loop changes
        ' SelectedIndices while it is being walked.
        Dim lListViewIndexes As ArrayList = New ArrayList()
        For ilpCntr As Integer = 0 To Me.SelectedIndices.Count - 1
            lListViewIndexes.Add(Me.SelectedIndices(ilpCntr))
        Next

        ' On the three listed screens, no selection is cleared on scroll.
        If Not (((Me.ScreenId = 1007) OrElse (Me.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER) OrElse (Me.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ACTIVITYLOG))) Then
            For ilpCntr As Integer = 0 To lListViewIndexes.Count - 1
                lobjOLVListitem = Items.Item(lListViewIndexes.Item(ilpCntr))
                ' An item is cleared when it sits within one row height plus 10 pixels of the top
                ' or bottom edge. Example: with row height 20 and control height 400, Y <= 30 or Y
                ' + 30 >= 370, that is Y >= 340, deselects the item.
                If (lobjOLVListitem.Position.Y <= (lobjOLVListitem.Bounds.Height + 10)) OrElse ((lobjOLVListitem.Position.Y + lobjOLVListitem.Bounds.Height + 10) >= (Me.Height - (lobjOLVListitem.Bounds.Height + 10))) Then
                    lobjOLVListitem.Focused = False
                    lobjOLVListitem.Selected = False
                End If
            Next ilpCntr
        End If
    End Sub

    ' Added to Set ContextMenu to the Control, Work as same as set ContextMenu.
    Private Sub SetContextMenu()
        ' Attaches the cmPersistInfo strip only when ShowContextMenu is set, and removes any strip
        ' otherwise.
        If (Me.ShowContextMenu) Then
            Me.ContextMenuStrip = Me.cmPersistInfo
        Else
            Me.ContextMenuStrip = Nothing
        End If
    End Sub

#End Region

End Class
