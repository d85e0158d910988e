' Lets the user build weighted lists of scripts (baskets) and store them on a server. Basket names
' are fetched asynchronously through FillBasketNames and its callback FillBasketNameFromServer.
' Rows flagged IsDefault = 0 fill cboDefaultBasket, rows flagged 1 fill cboUserBaskets, and each
' Go button loads one basket's scripts into lsvDefault or lsvUser. Details, deletes and saves use
' GetDataFromServer calls whose returned string is parsed at once with RecordHelper, and a first
' field of "0" counts as success. The isEdit flag is set by New or by loading a user basket and
' gates changes to lsvUser's rows, and CreatesumOfUserBasket recomputes the weight total after
' each change. Save refuses totals outside 99.5 to 100, offering RearrangeWeightage to rescale,
' then sends one ScriptCode/ScriptName/Weightage triple per row.
Imports Utilities
Imports Constants.UniqueConstants
Imports Constants.Transactions
Imports System.Windows.Forms
Imports RecordSplitter
Imports Constants.General
Imports HTTPRequestHelper
Imports System.Data
Imports Infrastructure

Partial Public Class frmListBasket
#Region "Used for Indexing Listbasket CheckRecords"
    ''' <summary>
    ''' Values 0, 1 and 2 follow the column order BskID, BskName, IsDefault that InitializeDataTable
    ''' adds to mdtBasketName.
    ''' </summary>
    Enum ListBasket
        BasketID
        BasketName
        IsDefault
    End Enum
#End Region

#Region " Variables & Properties "

    ''' <summary>
    ''' Holds every basket name row returned for the user; its DefaultView feeds cboDefaultBasket
    ''' and a copy's view feeds cboUserBaskets. It is created once and only emptied, not replaced,
    ''' on each reload.
    ''' </summary>
    Private mdtBasketName As DataTable

    ''' <summary>
    ''' Sum of lsvUser's Weightage column as last computed by CreatesumOfUserBasket; btnSave and
    ''' RearrangeWeightage read it, so it must be refreshed after every change to that column.
    ''' </summary>
    Private mdblTotal As Decimal = 0
    ''' <summary>
    ''' Kept as 100 minus mdblTotal, so it goes negative when the basket is over-weighted, e.g. a
    ''' total of 104 gives -4.
    ''' </summary>
    Private mdblRemainingTotal As Decimal = 0

    ''' <summary>
    ''' True while a new basket is being built or a user basket has been loaded; the add, remove and
    ''' save handlers only prompt or do nothing while it is False.
    ''' </summary>
    Private isEdit As Boolean = False

#End Region

#Region "Form's Events "

    ''' <summary>
    ''' To handle KeyUp event of form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmListBasket_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Escape closes the form in any mode, dropping unsaved basket edits without a prompt.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' To handle Load event of form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmListBasket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start in browse mode: the name text box is hidden, which makes btnSave and its name
        ' checks treat the basket as an existing one, and the user basket combo and its Go button
        ' are shown instead.
        txtNewBasket.Visible = False
        txtNewBasket.Text = ""
        cboUserBaskets.Visible = True
        lblUserBaskets.Text = "User Baskets "
        btnNew.Enabled = True
        btnApply.Text = "Apply"
        btnCancel.Enabled = False
        btnDelete.Enabled = True
        btnUserBasketGo.Visible = True

        ' InitializeDataTable must run before FillBasketNames, which clears mdtBasketName's rows
        ' and would fail on a Nothing table; the names themselves arrive later through the
        ' callback.
        InitializeDataTable()
        InitializeUserBasket()
        FillBasketNames()
        PopulateExchange()
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Is used to create DataTable for Store EditBasketName
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDataTable()
        Try
            ' The table is built only on the first call, so later calls keep the same table and
            ' the views bound to it.
            If mdtBasketName Is Nothing Then
                mdtBasketName = New DataTable
                ' Column order matters: CheckExistingBasket reads the basket name by index 1.
                mdtBasketName.Columns.Add("BskID")
                mdtBasketName.Columns.Add("BskName")
                mdtBasketName.Columns.Add("IsDefault")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in InitializeDataTable : " & ex.Message)
        End Try
    End Sub

    Private Sub InitializeUserBasket()
        Try
            lsvUser.ClearObjects()
            ' Gives lsvUser the three columns ScripCode, Symbol and Weightage with no data
            ' segment; the add handlers use the same layout with one data segment appended, and
            ' the totals are summed from column 2.
            lsvUser.SetMessage(New RecordHelper("0||0|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3"))

        Catch ex As Exception
            Logger.WriteLog("Error while InitializeUserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to Populate Exchange in ComboBOX
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateExchange()
        Try
            ' Only ZALVITRO is offered. Symbol choices are loaded only when gobjUtilityScript exists.
            cboExchange.Items.Add(EX_ZALVITRO)
            If gobjUtilityScript IsNot Nothing Then
                txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while populate Exchange And Symbol : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to get Basket Names
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillBasketNames()
        Try
            ' Clearing the rows and detaching both combo boxes first keeps them from showing stale
            ' names while the request is outstanding.
            mdtBasketName.Rows.Clear()
            cboDefaultBasket.DataSource = Nothing
            cboUserBaskets.DataSource = Nothing
            ' Only index 0 is filled, sending just the logged-in user's id.
            Dim strFields(3), strValues(3) As String
            Dim strResult As String = Nothing
            strFields(0) = "USID"
            strValues(0) = gobjUtilityLoginDetails.UserId

            'Hanlding the response from the server
            Dim myResponseReturned As New HTTPHelper.ResponseReturned(AddressOf FillBasketNameFromServer)

            ' A callback is passed here, so the reply is handled in FillBasketNameFromServer
            ' rather than through strResult.
            strResult = GetDataFromServer("ListBasket", strFields, strValues, False, myResponseReturned, False, "")

        Catch ex As Exception
            Logger.WriteLog("Error in FillBasketName : " & ex.Message)
        End Try
    End Sub

    Private Sub FillBasketNameFromServer(ByVal pstrResult As String)
        Try


            ' The reply may arrive on a worker thread; the call is re-posted to the UI thread with
            ' BeginInvoke because the table it fills is bound to the combo boxes.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New del_FillBasketNameFromServer(AddressOf FillBasketNameFromServer), New Object() {pstrResult})
                Exit Sub
            End If

            Dim objGetBasketName As New RecordHelper(pstrResult)
            Dim i As Integer
            ' Rows are read only when the first field of record 0 is "0" and the reply holds more
            ' than five records; otherwise the table stays empty and neither combo box is rebound.
            If objGetBasketName.getField(0, 0) = "0" Then
                If objGetBasketName.numberOfRecords > 5 Then
                    ' Starts at record 1 because record 0 carries the status; a record whose first
                    ' field is empty is skipped, and fields 0, 1 and 2 of the rest become id, name
                    ' and flag.
                    For i = 1 To objGetBasketName.records.Length - 1
                        If Not String.IsNullOrEmpty(objGetBasketName.records(i)(0).ToString) Then
                            mdtBasketName.Rows.Add(objGetBasketName.getField(i, 0).ToString, objGetBasketName.getField(i, 1).ToString, objGetBasketName.getField(i, 2).ToString)
                        End If
                    Next
                End If
            End If

            ' If no row was added, both combo boxes keep the Nothing data source set in
            ' FillBasketNames.
            If mdtBasketName.Rows.Count > 0 Then
                Dim mdt As New DataTable
                ' A copy is needed because one DataTable has one DefaultView; filtering the copy's
                ' view lets the two combo boxes show different subsets of the same rows.
                mdt = mdtBasketName.Copy
                ' Rows flagged 0 go to cboDefaultBasket here, and rows flagged 1 go to
                ' cboUserBaskets below.
                mdtBasketName.DefaultView.RowFilter = "IsDefault = 0"

                cboDefaultBasket.DisplayMember = "BskName"
                ' SelectedValue therefore yields BskID, which the Go, Delete and Save handlers
                ' send as BasketId.
                cboDefaultBasket.ValueMember = "BskID"
                cboDefaultBasket.DataSource = mdtBasketName.DefaultView

                mdt.DefaultView.RowFilter = "IsDefault = 1"

                cboUserBaskets.DisplayMember = "BskName"
                cboUserBaskets.ValueMember = "BskID"
                cboUserBaskets.DataSource = mdt.DefaultView
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FillBasketNameFromServer : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The signature must match FillBasketNameFromServer for the BeginInvoke re-posting above.
    ''' </summary>
    Delegate Sub del_FillBasketNameFromServer(ByVal pstrResult As String)

    ''' <summary>
    ''' Is used to Click on New Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' After Yes the form enters new-basket mode: a name text box replaces the user basket
        ' combo, Delete and Go become unavailable, and lsvUser and the totals are cleared.
        If MessageBox_Show(Me, "Are you Sure you want to Create New Basket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            txtNewBasket.Visible = True
            txtNewBasket.Text = ""
            cboUserBaskets.Visible = False
            lblUserBaskets.Text = "New Basket Name "
            btnNew.Enabled = False
            btnCancel.Enabled = True
            btnDelete.Enabled = False
            btnUserBasketGo.Visible = False

            '----Clear and reset User Basket
            ClearAndResetUserBasket()
            ' Editing is allowed from here, and btnSave will send an empty BasketId with the typed
            ' name.
            isEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Is used to Click on Cancel Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Returns to the browse state set on load; any scripts added to the unsaved basket are
        ' thrown away.
        If MessageBox_Show(Me, "Are you Sure you want to Cancel New Basket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            txtNewBasket.Visible = False
            txtNewBasket.Text = ""
            cboUserBaskets.Visible = True
            lblUserBaskets.Text = "User Baskets "
            btnNew.Enabled = True
            btnCancel.Enabled = False
            btnDelete.Enabled = True
            btnUserBasketGo.Visible = True

            '----Clear and reset User Basket
            ClearAndResetUserBasket()
            isEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Is used to Clear And Reset User Basket
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearAndResetUserBasket()
        Try
            ' Empties the grid and, through ResetTotal, shows 0 used and 100 remaining; nothing is
            ' sent to the server.
            lsvUser.ClearObjects()
            lsvUser.Refresh()
            ResetTotal()
        Catch ex As Exception
            Logger.WriteLog("Error while ClearAndResetUserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to Click on Default Basket Go Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDefaultBasketGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultBasketGo.Click
        Try
            ' Loads a basket's scripts into lsvDefault only; its rows then act as the source for
            ' the add arrows.
            If cboDefaultBasket.SelectedItem IsNot Nothing Then
                Dim strFields(5), strValues(5) As String
                Dim strResult As String = Nothing

                strFields(0) = "BasketId"
                strValues(0) = cboDefaultBasket.SelectedValue
                strFields(1) = "BASKETNAME"
                strValues(1) = cboDefaultBasket.Text.ToString
                strFields(2) = "USID"
                ' The user id is sent empty for this lookup, whereas btnUserBasketGo sends the
                ' logged-in user's id.
                strValues(2) = ""
                ' With no callback, the reply string is returned here and parsed at once.
                strResult = GetDataFromServer("ListBasketDetails", strFields, strValues, False, Nothing, False, "")

                Dim objGetBasketName As New RecordHelper(strResult)
                ' On a non-"0" status lsvDefault keeps its previous contents and nothing is shown
                ' to the user.
                If objGetBasketName.getField(0, 0) = "0" Then
                    lsvDefault.SetMessage(objGetBasketName)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while getDefaultBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to Click on  Add Multiple Arrows Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMultiple.Click
        Try
            If isEdit Then
                If MessageBox_Show(Me, "Are you Sure you want Add All Script in UserBasket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                    ' Copies each lsvDefault row not already present into lsvUser; presence is
                    ' judged by matching the row's column 0 text, the script code.
                    For i As Integer = 0 To lsvDefault.GetItemCount - 1
                        If lsvUser.FindItemWithText(lsvDefault.GetItemAt(i, 0)) Is Nothing Then
                            ' The first row goes in through SetMessage, which also sets up the
                            ' grid from the record's layout; later rows are appended with
                            ' insertItem.
                            If lsvUser.Items.Count > 0 Then
                                ' Each row keeps the weight it had in the default basket, so the
                                ' sum can pass 100 and must then be rescaled before saving.
                                Dim objAddnewrecord As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & _
                                                                        lsvDefault.GetItemAt(i, 0) & "|" & lsvDefault.GetItemAt(i, 1) & "|" & lsvDefault.GetItemAt(i, 2) & "")
                                lsvUser.insertItem(objAddnewrecord, 5, Nothing)
                            Else
                                Dim objSetnewrecord As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & _
                                                                        lsvDefault.GetItemAt(i, 0) & "|" & lsvDefault.GetItemAt(i, 1) & "|" & lsvDefault.GetItemAt(i, 2) & "")
                                lsvUser.SetMessage(objSetnewrecord)
                            End If
                        End If
                    Next
                    ' Totals are recomputed once after the loop rather than for each row.
                    CreatesumOfUserBasket()
                    lsvUser.Refresh()
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AddMultiple Item : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to Click on Add Single Arrow Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSingle.Click
        Try
            If isEdit Then
                If lsvDefault.SelectedItems.Count = 1 Then
                    ' Nothing is added when the script code is already in lsvUser, and the totals
                    ' are then left alone; RefreshRow(0) runs in both cases.
                    If lsvUser.FindItemWithText(CType(lsvDefault.SelectedItem, ListViewItem).Text.ToString) Is Nothing Then
                        If lsvUser.Items.Count > 0 Then
                            Dim objAddnewrecord As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & _
                CType(lsvDefault.SelectedItem, ListViewItem).SubItems(0).Text & "|" & CType(lsvDefault.SelectedItem, ListViewItem).SubItems(1).Text & "|" & CType(lsvDefault.SelectedItem, ListViewItem).SubItems(2).Text & "")
                            lsvUser.insertItem(objAddnewrecord, 5, Nothing)
                        Else
                            Dim objSetnewrecord As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & _
                CType(lsvDefault.SelectedItem, ListViewItem).SubItems(0).Text & "|" & CType(lsvDefault.SelectedItem, ListViewItem).SubItems(1).Text & "|" & CType(lsvDefault.SelectedItem, ListViewItem).SubItems(2).Text & "")
                            lsvUser.SetMessage(objSetnewrecord)
                        End If
                        CreatesumOfUserBasket()
                    End If
                    lsvUser.RefreshRow(0)
                Else
                    MessageBox_Show(Me, "Please select a script for Add", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AddSingle Item : " & ex.Message)
        End Try
    End Sub

#Region " Remove Button"

    ''' <summary>
    ''' Is used to Click on Remove Single Arrows Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRemoveSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveSingle.Click
        Try
            If isEdit Then
                ' Only a single selected row is removed; the record count is decremented before
                ' the row is taken out, and the totals are then recomputed from the rows left.
                If lsvUser.SelectedItems.Count = 1 Then
                    If MessageBox_Show(Me, "Are you Sure you want Remove All Script?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                        lsvUser.DecrementRecordCount()
                        lsvUser.RemoveObjectAt(CType(lsvUser.SelectedItem, ListViewItem).Index)
                        CreatesumOfUserBasket()
                    End If
                Else
                    MessageBox_Show(Me, "Please select a script for remove", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Is used to Click on Remove Multiple Arrows Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRemoveMltiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveMltiple.Click
        Try
            If isEdit Then
                If MessageBox_Show(Me, "Are you Sure you want Remove All Script?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                    ' Once the list is empty, CreatesumOfUserBasket finds no items and falls back
                    ' to ResetTotal, showing nothing used and 100 remaining.
                    lsvUser.ClearObjects()
                    lsvUser.Refresh()
                    CreatesumOfUserBasket()
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in RemoveMultiple Item : " & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Is used to Click on Delete Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' SelectedValue is the BskID of the chosen user basket, so only baskets in
            ' cboUserBaskets can be deleted here.
            If cboUserBaskets.SelectedValue IsNot Nothing Then
                If MessageBox_Show(Me, "Are you Sure you want to delete selected basket?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                    Dim strFields(5), strValues(5) As String
                    Dim strResult As String = Nothing

                    strFields(0) = "BasketId"
                    strValues(0) = cboUserBaskets.SelectedValue
                    strFields(1) = "BasketName"
                    strValues(1) = cboUserBaskets.Text.ToString
                    strFields(2) = "USID"
                    strValues(2) = gobjUtilityLoginDetails.UserId
                    strResult = GetDataFromServer("DeleteBasket", strFields, strValues, False, Nothing, False, "")

                    Dim objDeleteBasket As New RecordHelper(strResult)
                    ' On success the grid is cleared and the names reloaded, but the combo boxes
                    ' are rebound only when the reply reaches FillBasketNameFromServer; on failure
                    ' field 1 of record 0 is shown as the server's message.
                    If objDeleteBasket.getField(0, 0) = "0" Then
                        ClearAndResetUserBasket()
                        FillBasketNames()

                        MessageBox_Show(Me, "Delete Successfully", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        MessageBox_Show(Me, objDeleteBasket.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                End If
            Else
                MessageBox_Show(Me, "Please select userbasket for delete", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Delete UserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is Used to When change Selected index in Listview 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lsvUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvUser.SelectedIndexChanged
        ' Copies the selected row's Weightage (column 2) into nudChangeWeightage so btnApply
        ' starts from the current value; non-numeric text leaves the control unchanged.
        If lsvUser.SelectedItem IsNot Nothing Then
            Dim value As String = CType(lsvUser.SelectedItem.GetSubItem(2), ListViewItem.ListViewSubItem).Text
            If IsNumeric(value) Then
                nudChangeWeightage.Value = CDec(value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Is used to Click on Apply Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            ' This is not gated on isEdit, so any single selected row in lsvUser can have its
            ' weight changed.
            If lsvUser.SelectedItems.Count = 1 Then
                ' A value of 0 is ignored, so a weight cannot be set to zero here; the row has to
                ' be removed instead.
                If nudChangeWeightage.Value <> 0 Then
                    ' Writes the new value into column 2 of the selected row, redraws only that
                    ' row and recomputes the totals.
                    lsvUser.SetModifiedValueToRecord(nudChangeWeightage.Value.ToString, CType(lsvUser.SelectedItem, ListViewItem).Index, 2, False, True)
                    lsvUser.RefreshRow(CType(lsvUser.SelectedItem, ListViewItem).Index)
                    CreatesumOfUserBasket()
                End If
            Else
                MessageBox_Show(Me, "Please select a script for Edit", gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                nudChangeWeightage.Value = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while update Weightage : " & ex.Message)
        End Try
    End Sub

#Region "  Account Total & Remaining Total "

    ''' <summary>
    ''' Is Used To reset Total & Remaining Values
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetTotal()
        ' Used when the basket is empty: 0 used and 100 remaining.
        mdblTotal = 0
        mdblRemainingTotal = 100 - mdblTotal
        Me.SetTotal()
    End Sub

    ''' <summary>
    ''' Is Used To set Total & Remaining Values
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotal()
        ' The "#" pattern prints no digits for zero, so a total of 0 shows as an empty box while
        ' 37.5 shows as "37.5"; the total keeps up to five decimals and the remainder up to four.
        txtTotalWeightage.Text = mdblTotal.ToString("#.#####")
        txtRemainingWeightage.Text = mdblRemainingTotal.ToString("#.####")
    End Sub

    ''' <summary>
    ''' Is Used to sum the Weightage of the scripts in User Basket.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreatesumOfUserBasket()
        Try
            ' An empty list goes to ResetTotal instead of summing.
            If lsvUser.GetItemCount > 0 Then
                Dim dblTotal As Double = 0
                Dim i As Integer
                For i = 0 To lsvUser.GetItemCount - 1
                    ' Each Weightage cell is parsed with Double.Parse; a cell that fails to parse
                    ' sends the method to the catch, leaving the previous totals shown. Example:
                    ' 40 + 35.5 + 20 gives a total of 95.5 and a remainder of 4.5.
                    dblTotal += Double.Parse(lsvUser.GetItemAt(i, 2).ToString)
                Next

                mdblTotal = CDec(dblTotal)
                mdblRemainingTotal = 100 - mdblTotal
                Me.SetTotal()
            Else
                ResetTotal()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while CreatesumOfUserBasket : " & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Is used to ReArrange Weightage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RearrangeWeightage()
        Try
            ' Diff is positive when the basket is over 100 and zero or negative when under.
            Dim Diff As Double = mdblTotal - 100
            ' Both branches scale each weight by 100 / total: the row's share of the total (w *
            ' 100 / total) times Diff / 100 is taken off or, when under, added. Example over: 60
            ' and 60 (total 120, Diff 20) each have a share of 50, lose 10 and become 50.
            If Diff > 0 Then
                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    Dim dblCurrentWTG As Double = Double.Parse(lsvUser.GetItemAt(i, 2).ToString)
                    Dim dblCurrentDiff As Double = ((dblCurrentWTG * 100) / mdblTotal)
                    dblCurrentDiff = (Diff * dblCurrentDiff) / 100
                    ' Results are rounded by the "#.####" format, so the rescaled sum can land
                    ' slightly off 100; btnSave accepts anything from 99.5 to 100.
                    lsvUser.SetModifiedValueToRecord((dblCurrentWTG - dblCurrentDiff).ToString("#.####"), i, 2, False, True)
                    lsvUser.RefreshRow(i)
                Next
            Else
                ' Example under: 30 and 50 (total 80, Diff -20) have shares 37.5 and 62.5, gain
                ' 7.5 and 12.5, and become 37.5 and 62.5, which sum to 100. With Diff 0 each
                ' weight stays as it is.
                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    Dim dblCurrentWTG As Double = Double.Parse(lsvUser.GetItemAt(i, 2).ToString)
                    Dim dblCurrentDiff As Double = ((dblCurrentWTG * 100) / mdblTotal)
                    dblCurrentDiff = Math.Abs((Diff * dblCurrentDiff) / 100)
                    lsvUser.SetModifiedValueToRecord((dblCurrentWTG + dblCurrentDiff).ToString("#.####"), i, 2, False, True)
                    lsvUser.RefreshRow(i)
                Next
            End If
            ' Totals are recomputed from the rewritten cells rather than set to 100, so the
            ' display shows the sum of the rounded values.
            Me.CreatesumOfUserBasket()
        Catch ex As Exception
            Logger.WriteLog("Error while RearrangeWeightage : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to Click on User Basket's Go Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUserBasketGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserBasketGo.Click
        Try
            ' Loads the chosen user basket for editing; unlike the default Go button, the
            ' logged-in user's id is sent.
            If cboUserBaskets.SelectedItem IsNot Nothing Then
                Dim strFields(5), strValues(5) As String
                Dim strResult As String = Nothing

                strFields(0) = "BasketId"
                strValues(0) = CStr(cboUserBaskets.SelectedValue)
                strFields(1) = "BasketName"
                strValues(1) = cboUserBaskets.Text.ToString
                strFields(2) = "USID"
                strValues(2) = gobjUtilityLoginDetails.UserId

                strResult = GetDataFromServer("ListBasketDetails", strFields, strValues, False, Nothing, False, "")

                Dim objGetBasketName As New RecordHelper(strResult)
                If objGetBasketName.getField(0, 0) = "0" Then
                    ' The grid is cleared only on success, so a failed lookup leaves the current
                    ' basket untouched.
                    ClearAndResetUserBasket()
                    lsvUser.SetMessage(objGetBasketName)
                    CreatesumOfUserBasket()
                    ' Entering edit mode here while txtNewBasket stays hidden makes btnSave send
                    ' this basket's id and name, updating it instead of creating a new one.
                    isEdit = True
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while getUserBasket : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is to show Messagebox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowCreateMessageMessage()
        MessageBox_Show(Me, "Please create New basket or select Existing basket.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Is used to click on Save Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' This check runs first: with rows present, a total outside 99.5 to 100 inclusive
            ' blocks the save, so 99.7 passes while 99.4 and 100.2 do not. The handler returns
            ' whether or not the rescale is accepted, so Save must be pressed again.
            If lsvUser.GetItemCount > 0 AndAlso (mdblTotal >= 99.5D AndAlso mdblTotal <= 100) = False Then
                If MessageBox_Show(Me, "Total Weightage is not 100%. Do you want to auto recalculate it?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Me.RearrangeWeightage()
                End If
                Exit Sub
            End If

            ' An empty list has a total of 0 but skips the weight check because of its
            ' GetItemCount guard, and is stopped here instead.
            If lsvUser.GetItemCount <= 0 Then
                MessageBox_Show(Me, "Please create basket to save", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Both name checks apply only in new-basket mode, where the text box is visible.
            If txtNewBasket.Visible = True AndAlso String.IsNullOrEmpty(txtNewBasket.Text) Then
                MessageBox_Show(Me, "Please create new basket name", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' CheckExistingBasket returns False for a name already in either combo box, and also
            ' when it hits an exception.
            If txtNewBasket.Visible = True AndAlso CheckExistingBasket() = False Then
                MessageBox_Show(Me, "Basket name already exists", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' When isEdit is False nothing is sent and no message appears.
            If isEdit Then
                ' Six fixed fields plus three per row are filled and the arrays are larger,
                ' leaving trailing entries Nothing; with 2 rows, indices 0 to 11 of 15 are used.
                Dim strFields(7 + (lsvUser.GetItemCount * 3) + 1), strValues(7 + (lsvUser.GetItemCount * 3) + 1) As String
                Dim strResult As String = Nothing

                strFields(0) = "BasketId"
                strFields(1) = "BasketName"

                ' A new basket sends an empty BasketId with the trimmed typed name; otherwise the
                ' selected user basket's id and name are sent.
                If txtNewBasket.Visible = True AndAlso String.IsNullOrEmpty(txtNewBasket.Text) = False Then
                    strValues(0) = ""
                    strValues(1) = txtNewBasket.Text.Trim
                Else
                    strValues(0) = CStr(cboUserBaskets.SelectedValue)
                    strValues(1) = cboUserBaskets.Text.ToString
                End If

                strFields(2) = "USID"
                strValues(2) = gobjUtilityLoginDetails.UserId
                strFields(3) = "ExchangeId"
                strValues(3) = "1"
                strFields(4) = "MarketId"
                strValues(4) = "1"

                strFields(5) = "rowcount"
                ' rowcount carries the number of indexed triples appended below.
                strValues(5) = lsvUser.GetItemCount

                ' Triples start at index 6 with suffixes 0 to n-1: row 0 fills indices 6 to 8
                ' (ScriptCode0, ScriptName0, Weightage0) and row 1 fills 9 to 11.
                Dim iCount As Integer = 6
                For i As Integer = 0 To lsvUser.GetItemCount - 1
                    strFields(iCount) = "ScriptCode" & i.ToString
                    strValues(iCount) = lsvUser.GetItemAt(i, 0).ToString
                    iCount += 1
                    strFields(iCount) = "ScriptName" & i.ToString
                    strValues(iCount) = lsvUser.GetItemAt(i, 1).ToString
                    iCount += 1
                    strFields(iCount) = "Weightage" & i.ToString
                    strValues(iCount) = lsvUser.GetItemAt(i, 2).ToString
                    iCount += 1
                Next

                strResult = GetDataFromServer("AddEditBasketDetails", strFields, strValues, False, Nothing, False, "")
                Dim objAddEditBasket As New RecordHelper(strResult)
                ' On success the names reload and the form returns to browse mode; on failure the
                ' server's message in field 1 is shown and the basket stays open for editing.
                If objAddEditBasket.getField(0, 0) = "0" Then
                    FillBasketNames()
                    ResetValueAfterInsert()
                Else
                    MessageBox_Show(Me, objAddEditBasket.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Save Recordes : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Is used to Reset Value After Item Insert in UserBasket
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetValueAfterInsert()
        Try
            ' Returns to the same browse state as on load, with the change-weight box also reset
            ' to 0; isEdit is cleared last so the edit handlers stop acting on the emptied grid.
            txtNewBasket.Visible = False
            txtNewBasket.Text = ""
            cboUserBaskets.Visible = True
            lblUserBaskets.Text = "User Baskets "
            btnNew.Enabled = True
            btnCancel.Enabled = False
            btnDelete.Enabled = True
            btnUserBasketGo.Visible = True
            nudChangeWeightage.Value = 0

            '----Clear and reset User Basket

            ClearAndResetUserBasket()
            isEdit = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Is Used To Check Existing User basket on server
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckExistingBasket() As Boolean
        Try
            ' Returns True when the trimmed name matches no BskName (index 1) in either combo box.
            ' The comparison is exact and case-sensitive and covers only rows visible under each
            ' combo's filter; an empty name returns True.
            If String.IsNullOrEmpty(txtNewBasket.Text) = False Then
                If cboDefaultBasket.Items.Count > 0 Then
                    For Each drv As DataRowView In cboDefaultBasket.Items
                        If drv.Item(1).ToString = txtNewBasket.Text.Trim Then
                            Return False
                        End If
                    Next
                End If
                If cboUserBaskets.Items.Count > 0 Then
                    For Each drv As DataRowView In cboUserBaskets.Items
                        If drv.Item(1).ToString = txtNewBasket.Text.Trim Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error while CheckExistingBasket :  " & ex.Message)
            ' A failure here reports the name as taken, so btnSave stops with the "already exists"
            ' message.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Is Used To Click On Add Button and Add Selected Script To User's Group
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim objScript As ZALVITROSecurity = Nothing
        Try
            If isEdit Then
                ' The weight must be above zero; the script is looked up by the exchange id for
                ' the combo's text, the equity market, the trimmed upper-cased symbol and the
                ' series "EQ".
                If nudAddScriptWeightage.Value > 0 Then
                    objScript = Nothing
                    objScript = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text), MKT_EQUITY_VALUE, txtSymbol.Text.Trim.ToUpper, "EQ")


                    If objScript IsNot Nothing Then
                        ' A duplicate is judged by the script's Token against lsvUser's item text
                        ' and is skipped without a message.
                        If lsvUser.FindItemWithText(CStr(objScript.Token)) Is Nothing Then
                            If lsvUser.Items.Count > 0 Then
                                ' The entered weight is used as is, so the total may pass 100
                                ' until save offers to rescale it.
                                Dim objAddnewrecord As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & objScript.Token.ToString & "|" & objScript.Symbol & "|" & nudAddScriptWeightage.Value.ToString & "")
                                lsvUser.insertItem(objAddnewrecord, 5, Nothing)
                            Else
                                Dim objSetnewrecord As New RecordHelper("0||1|3~ScripCode|Symbol|Weightage~SLNO|SLNO|SLNO~100|100|100~1|2|3~" & objScript.Token.ToString & "|" & objScript.Symbol & "|" & nudAddScriptWeightage.Value.ToString & "")
                                lsvUser.SetMessage(objSetnewrecord)
                            End If
                            CreatesumOfUserBasket()
                        End If
                        lsvUser.RefreshRow(0)
                    Else
                        MessageBox_Show(Me, "Script Not Found", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                    ' The weight box resets after every attempt, found or not, so each add needs a
                    ' fresh weight.
                    nudAddScriptWeightage.Value = 0
                Else
                    MessageBox_Show(Me, "Add Script Weightage", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            Else
                ShowCreateMessageMessage()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Click on btnAdd : " & ex.Message)
        End Try
    End Sub

#End Region
End Class
