' Provides a form for creating and deleting arbitrage portfolios and for adding, editing and
' deleting their detail rows. The portfolio combo box, a hashtable of portfolios keyed by ID, and
' the details list view are loaded on startup and kept in step after each database call. Button
' captions act as mode flags: FillPortfolioDetails switches between browsing and naming a new
' portfolio, and FillPortfolios switches between adding and editing a detail row. An edit must run
' PreEditPortfolioDetails before SavePortfolioDetails, because saving reuses the keys held in
' mobjArbitragePortfolioDetails.
Imports RecordSplitter
Imports CommonDialog
Imports InheritedList
Public Class frmPortfolio
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Stores the supplied stock data source on Portfolio before the Load handler runs any listing.
    ''' </summary>
    Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Portfolio.GetDataForStocks = pobjGetDataForStocks
    End Sub
    ''' <summary>
    ''' Maps portfolio ID to its ArbitragePortfolio object, so PreEditPortfolioDetails can find the
    ''' parent portfolio of a detail row from its mintAPID.
    ''' </summary>
    Private mobjArbitragePortfolioHash As Hashtable
    ''' <summary>
    ''' Holds the detail row loaded by PreEditPortfolioDetails; the Save branch of
    ''' SavePortfolioDetails reads its exchange, market, segment, token, row state and ID.
    ''' </summary>
    Private mobjArbitragePortfolioDetails As ArbitragePortfolioDetails


    Private Sub frmPortfolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            ListPortfolios()
            ' An empty filter lists the details of every portfolio.
            lstPortfolioDetails.SetMessage(ArbitragePortfolioDetails.ListPortfolioDetails(""))

            If cboPContract.Items.Count > 0 Then cboPContract.SelectedIndex = 0
            ' Selecting the first portfolio raises SelectedIndexChanged, which replaces the
            ' contract choice made just above with that portfolio's FutureLeg.
            If cboPortfolios.Items.Count > 0 Then cboPortfolios.SelectedIndex = 0
            txtSymbolIndex.CharacterCasing = CharacterCasing.Upper
            txtSeries.CharacterCasing = CharacterCasing.Upper

            txtSeries.Visible = False
            lblSeries.Visible = False

            txtName.Visible = False
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#Region "ButtonClick"

    Private Sub btnAddPortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPortfolio.Click
        FillPortfolioDetails(True)
    End Sub
    Private Sub btnSavePortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePortfolio.Click
        Try
            Cursor = Cursors.WaitCursor
            If txtName.Text.Trim = "" Then
                MyMessage.Show("Please Insert Some Text..", "", Me.Text, CustomDialogIcons.Error)
                txtName.Focus()
            Else
                ' The contract combo index is stored one-based, so index 0 is saved as 1.
                Dim lobjArbitragePortfolio As New ArbitragePortfolio(txtName.Text.Trim, cboPContract.SelectedIndex + 1)
                If lobjArbitragePortfolio.Add() = True Then
                    MyMessage.Show("Successfully added", "", Me.Text, CustomDialogIcons.Information)
                    cboPortfolios.Items.Add(lobjArbitragePortfolio)
                    ' Hashtable.Add throws on a key that is already present, and the Catch below
                    ' shows that message.
                    mobjArbitragePortfolioHash.Add(lobjArbitragePortfolio.mintID, lobjArbitragePortfolio)
                End If
                ' Returns to browse mode whether or not Add succeeded.
                FillPortfolioDetails(False)
            End If
            txtName.SelectAll()
            txtName.Focus()
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnDeletePortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePortfolio.Click
        Try
            Cursor = Cursors.WaitCursor
            ' In new-portfolio mode this button is captioned as Cancel, so a click only restores
            ' the browse layout.
            If btnDeletePortfolio.Text = "&CancelPortfolio" Then
                FillPortfolioDetails(False)
                Exit Sub
            End If
            Dim lstrErrorMessage As String = ""
            Dim lobjArbitragePortfolio As ArbitragePortfolio
            lobjArbitragePortfolio = cboPortfolios.SelectedItem
            If lobjArbitragePortfolio Is Nothing Then
                MyMessage.Show("Please select portfolio to Delete", "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
            If MyMessage.Show("Are you sure you want to delete portfolio and its all details?", "", Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                ' On success, Delete fills lstrErrorMessage with the text shown to the user.
                If lobjArbitragePortfolio.Delete(lstrErrorMessage) = True Then
                    MyMessage.Show(lstrErrorMessage, "", Me.Text, CustomDialogIcons.Information)
                    cboPortfolios.Items.Remove(lobjArbitragePortfolio)
                    ' Walks backwards so that removing a row does not shift the indexes still to
                    ' be visited.
                    For I As Integer = lstPortfolioDetails.Items.Count - 1 To 0 Step -1
                        ' Column 1 of a detail row holds its portfolio ID, so every detail of the
                        ' deleted portfolio is removed from the list.
                        If CDbl(lstPortfolioDetails.Items(I).SubItems(1).Text.Trim) = lobjArbitragePortfolio.ID Then
                            lstPortfolioDetails.Items(I).Remove()
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnAddRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRecord.Click
        Try
            Cursor = Cursors.WaitCursor
            SavePortfolioDetails()
            txtSymbolIndex.Focus()
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Shared by the Edit button and the Enter key in txtSymbolIndex. In Save mode it stores the
    ''' edited row; in Edit mode it loads the selected row and switches the form to edit mode.
    ''' PreEditPortfolioDetails must come first, because FillPortfolios(False) reads the object it
    ''' sets, and if it throws the form stays in Edit mode.
    ''' </summary>
    Private Sub SetRecord()
        If btnEditRecord.Text = "&Save" Then
            SavePortfolioDetails()
        ElseIf btnEditRecord.Text = "&Edit" Then
            PreEditPortfolioDetails()
            FillPortfolios(False)
        End If

        txtSymbolIndex.Focus()
    End Sub
    Private Sub btnEditRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRecord.Click
        Try
            Cursor = Cursors.WaitCursor
            SetRecord()

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDeleteRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRecords.Click
        ' The Cancel caption means an edit is in progress, so the click abandons it and restores
        ' add mode.
        If btnDeleteRecords.Text = "&Cancel" Then
            FillPortfolios(True)
            Exit Sub
        End If
        If btnDeleteRecords.Text = "&Delete" Then
            If (Not lstPortfolioDetails.SelectedItems Is Nothing) AndAlso (lstPortfolioDetails.SelectedItems.Count > 0) Then
                If MyMessage.Show("Are you sure, You want to delete Selected Record?", "", Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    Try
                        Cursor = Cursors.WaitCursor
                        Dim lstrErrorMessage As String = ""
                        Dim lintID As Integer
                        ' Only the first selected row is deleted; its first column holds the
                        ' detail ID.
                        lintID = CInt(lstPortfolioDetails.SelectedItems(0).Text.Trim)
                        Dim lobjArbitragePortfolioDetails As New ArbitragePortfolioDetails(lintID)
                        If lobjArbitragePortfolioDetails.Delete(lstrErrorMessage) = True Then
                            MyMessage.Show(lstrErrorMessage, "", Me.Text, CustomDialogIcons.Information)
                            lstPortfolioDetails.SelectedItems(0).Remove()
                            ' Reselects the top row so that Edit or Delete can be used again
                            ' without clicking the list.
                            If lstPortfolioDetails.Items.Count > 0 Then lstPortfolioDetails.Items(0).Selected = True
                        End If
                    Catch ex As Exception
                        MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                    Finally
                        Cursor = Cursors.Default
                    End Try
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Loads the selected detail row from its ID, selects its parent portfolio and contract, and
    ''' keeps the object for the later save. With no row selected it throws, and the caller shows
    ''' the message.
    ''' </summary>
    Private Sub PreEditPortfolioDetails()
        If (Not lstPortfolioDetails.SelectedItems Is Nothing) AndAlso (lstPortfolioDetails.SelectedItems.Count > 0) Then
            Try
                Dim lintID As Integer
                lintID = CInt(lstPortfolioDetails.SelectedItems(0).Text.Trim)
                Dim lobjArbitragePortfolioDetails As New ArbitragePortfolioDetails(lintID)
                lobjArbitragePortfolioDetails.PreEdit(lintID)
                Dim lobjArbitragePortfolio As ArbitragePortfolio
                ' If the portfolio ID is not in the hashtable the lookup returns Nothing, and the
                ' FutureLeg read below throws.
                lobjArbitragePortfolio = mobjArbitragePortfolioHash(lobjArbitragePortfolioDetails.mintAPID)
                cboPortfolios.SelectedItem = lobjArbitragePortfolio
                mobjArbitragePortfolioDetails = lobjArbitragePortfolioDetails
                cboPContract.SelectedIndex = System.Convert.ToInt16(lobjArbitragePortfolio.FutureLeg)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception("Please Select Row for Edit")
        End If
    End Sub
    ''' <summary>
    ''' Adds a new detail row, or in Save mode rewrites the row being edited, then updates the list
    ''' from the RecordHelper that is returned.
    ''' </summary>
    Private Sub SavePortfolioDetails()
        ' txtSeries is tested here as well, even though Load hides it.
        If cboPortfolios.SelectedIndex = -1 Or cboPContract.SelectedIndex = -1 Or txtSeries.Text.Trim = "" Or txtSymbolIndex.Text.Trim = "" Or txtWeightage.Text.Trim = "" Then
            MyMessage.Show("Some of the Field is Empty?", "", Me.Text, CustomDialogIcons.Error)
        ElseIf CDbl(txtWeightage.Text.Trim) > 100 Then
            MyMessage.Show("Weightage should not be more then 100%?", "", Me.Text, CustomDialogIcons.Error)
        Else
            Try
                Dim lobjArbitragePortfolioDetails As ArbitragePortfolioDetails
                Dim lobjArbitragePortfolio As ArbitragePortfolio
                lobjArbitragePortfolio = cboPortfolios.SelectedItem
                If lobjArbitragePortfolio Is Nothing Then
                    MyMessage.Show("Please Select Portfolio.", "", Me.Text, CustomDialogIcons.Error)
                    Return
                End If
                ' Index is stored as 2, Symbol as 1, and 0 when neither option is checked.
                Dim lintIndexFlag As Integer
                If optIndex.Checked = True Then
                    lintIndexFlag = "2"
                ElseIf optSymbol.Checked = True Then
                    lintIndexFlag = "1"
                Else
                    lintIndexFlag = "0"
                End If
                If btnEditRecord.Text = "&Save" Then
                    ' Builds the edited row from the new field values, keeping the stored keys and
                    ' row state taken from mobjArbitragePortfolioDetails.
                    lobjArbitragePortfolioDetails = New ArbitragePortfolioDetails(lobjArbitragePortfolio.ID, lintIndexFlag, mobjArbitragePortfolioDetails.mintIDExchange, mobjArbitragePortfolioDetails.mintIDmarket, mobjArbitragePortfolioDetails.mintID, mobjArbitragePortfolioDetails.mintIDSegment, mobjArbitragePortfolioDetails.mintToken, txtSymbolIndex.Text.Trim, txtSeries.Text.Trim, CDbl(txtWeightage.Text.Trim), mobjArbitragePortfolioDetails.mintRowstate, cboPContract.SelectedIndex + 1)
                    Dim lobjDOR As RecordHelper
                    lobjDOR = lobjArbitragePortfolioDetails.Edit
                    ' The old list row is usually the selected one. Otherwise the list is searched
                    ' for the row whose first column equals the edited ID, and only the first
                    ' match is removed.
                    If lstPortfolioDetails.SelectedItems.Count > 0 AndAlso CDbl(lstPortfolioDetails.SelectedItems(0).Text.Trim) = mobjArbitragePortfolioDetails.mintID Then
                        lstPortfolioDetails.SelectedItems(0).Remove()
                    Else
                        For I As Integer = lstPortfolioDetails.Items.Count - 1 To 0 Step -1
                            If CDbl(lstPortfolioDetails.Items(I).Text.Trim) = mobjArbitragePortfolioDetails.mintID Then
                                lstPortfolioDetails.Items(I).Remove()
                                Exit For
                            End If
                        Next
                    End If

                    lstPortfolioDetails.AddListViewRows(lobjDOR)
                    ' Returns to add mode once the edited row has been replaced.
                    FillPortfolios(True)
                Else
                    ' A new row has zero for every stored key and for its row state.
                    lobjArbitragePortfolioDetails = New ArbitragePortfolioDetails(lobjArbitragePortfolio.ID, lintIndexFlag, 0, 0, 0, 0, 0, txtSymbolIndex.Text.Trim, txtSeries.Text.Trim, CDbl(txtWeightage.Text.Trim), 0, cboPContract.SelectedIndex + 1)
                    Dim lobjDOR As RecordHelper
                    lobjDOR = lobjArbitragePortfolioDetails.Add()
                    lstPortfolioDetails.AddListViewRows(lobjDOR)
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' True restores add mode: Edit and Delete captions, the portfolio panel shown, and the inputs
    ''' cleared. False enters edit mode and copies the fields of mobjArbitragePortfolioDetails into
    ''' the inputs.
    ''' </summary>
    Private Sub FillPortfolios(ByVal makeEmpty As Boolean)
        If makeEmpty = True Then
            btnEditRecord.Text = "&Edit"
            btnDeleteRecords.Text = "&Delete"
            pnlPortfolio.Visible = True
            txtName.Text = ""
            txtSymbolIndex.Text = ""
            txtWeightage.Text = ""
            btnAddRecord.Visible = True
        Else
            btnEditRecord.Text = "&Save"
            btnDeleteRecords.Text = "&Cancel"
            pnlPortfolio.Visible = False
            txtName.Text = mobjArbitragePortfolioDetails.mintToken
            txtSeries.Text = mobjArbitragePortfolioDetails.mstrSeries
            ' The option is set before txtSymbolIndex, so the "Nifty" default from
            ' optIndex_CheckedChanged is overwritten by the stored symbol. A flag of 0 leaves both
            ' options unchanged.
            If mobjArbitragePortfolioDetails.mintIndexStockFlag = 2 Then
                optIndex.Checked = True
            ElseIf mobjArbitragePortfolioDetails.mintIndexStockFlag = 1 Then
                optSymbol.Checked = True
            End If
            txtSymbolIndex.Text = mobjArbitragePortfolioDetails.mstrSysmbolIndex
            txtWeightage.Text = mobjArbitragePortfolioDetails.mdblWeightage
            btnAddRecord.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' True shows the name box and Save button for a new portfolio and hides the records panel.
    ''' False restores the portfolio combo and the record controls.
    ''' </summary>
    Private Sub FillPortfolioDetails(ByVal makeEmpty As Boolean)
        If makeEmpty = True Then
            cboPortfolios.Visible = False
            txtName.Visible = True
            pnlRecords.Visible = False
            btnAddPortfolio.Visible = False
            btnSavePortfolio.Visible = True
            btnDeletePortfolio.Text = "&CancelPortfolio"
            btnFatchPortfolioDetails.Visible = False

        Else
            cboPortfolios.Visible = True
            txtName.Visible = False
            pnlRecords.Visible = True
            btnAddPortfolio.Visible = True
            btnSavePortfolio.Visible = False
            btnDeletePortfolio.Text = "&DeletePortfolio"
            btnFatchPortfolioDetails.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' ListShared fills cboPortfolios and returns the ID-to-portfolio table that replaces the
    ''' field.
    ''' </summary>
    Sub ListPortfolios()
        Try
            If mobjArbitragePortfolioHash Is Nothing Then
                mobjArbitragePortfolioHash = New Hashtable
            Else
                mobjArbitragePortfolioHash.Clear()
            End If

            mobjArbitragePortfolioHash = ArbitragePortfolio.ListShared(cboPortfolios, Nothing, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub btnFatchPortfolioDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatchPortfolioDetails.Click

        Try
            Cursor = Cursors.WaitCursor
            Dim lobjDOR As RecordHelper
            Dim lPortfolio As ArbitragePortfolio
            lPortfolio = cboPortfolios.SelectedItem
            If lPortfolio Is Nothing Then
                ' With no portfolio selected this lists every detail, the same as on Load.
                ' Otherwise the filter is the ID as text, for example 7 becomes "7".
                lobjDOR = ArbitragePortfolioDetails.ListPortfolioDetails("")
            Else
                lobjDOR = ArbitragePortfolioDetails.ListPortfolioDetails(lPortfolio.ID.ToString)
            End If

            lstPortfolioDetails.SetMessage(lobjDOR)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cboPortfolios_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPortfolios.SelectedIndexChanged
        Dim lPortfolio As ArbitragePortfolio
        lPortfolio = cboPortfolios.SelectedItem
        If lPortfolio Is Nothing Then
            MyMessage.Show("Please select portfolio to Delete", "", Me.Text, CustomDialogIcons.Error)
        Else
            ' Puts FutureLeg into the contract combo as is, with no shift from the one-based value
            ' used when saving.
            cboPContract.SelectedIndex = lPortfolio.FutureLeg
        End If
    End Sub

    Private Sub txtWeightage_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeightage.GotFocus
        ' Selects the whole value so that typing replaces it.
        txtWeightage.SelectAll()
    End Sub

    Private Sub optIndex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIndex.CheckedChanged
        ' Checking Index fills in "Nifty" as the default symbol, and unchecking it clears the box.
        If optIndex.Checked Then
            txtSymbolIndex.Text = "Nifty"
            Me.txtSymbolIndex.SelectAll()
        Else
            txtSymbolIndex.Text = ""
        End If
        Me.txtSymbolIndex.Focus()
    End Sub
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Enter only reapplies the new-portfolio layout and does not save the name.
        If e.KeyCode = Keys.Enter Then FillPortfolioDetails(True)
    End Sub

    Private Sub frmPortfolio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtSymbolIndex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbolIndex.KeyDown
        ' Enter in the symbol box acts like the Edit/Save button, with the same error display.
        If e.KeyCode = Keys.Enter Then
            Try
                SetRecord()
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
            End Try
        End If
    End Sub
End Class
