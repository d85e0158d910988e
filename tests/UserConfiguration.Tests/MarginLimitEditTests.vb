Imports UserConfiguration
Imports Xunit

Partial Public Class ScreenRulesTests

    ''' <summary>
    ''' A contract margin added for CLIENT1 on NSE's derivatives (12 percent) and edited from the
    ''' list, on the server stand-in: the edit shows what was saved, its level, market, margin type
    ''' and value.
    ''' </summary>
    <Fact>
    Public Sub ListContractMargin_AnEditShowsTheSavedMargin()
        BrokerStandIn.LogIn("admin1")
        Dim lobjList As ListContractMargin = Open(New ListContractMargin)
        lobjList.ParentForm.ClientSize = New Drawing.Size(900, 500)
        lobjList.LoginId = "CLIENT1"
        lobjList.BackofficeId = "CLIENT1"
        Dim lobjRows As ListView = Part(Of ListView)(lobjList, "ctlInheritedList")

        Press(lobjList, "btnAdd")
        Part(Of ComboBox)(lobjList, "cboCMEXID").SelectedItem = "NSE"
        Part(Of ComboBox)(lobjList, "cboCMMarketId").SelectedItem = "Derivative"
        Part(Of TextBox)(lobjList, "txtCMValue").Text = "12"
        Assert.Contains("Successfully Added", Press(lobjList, "btnSave"))
        ' The list asks for its rows again and lists the answer when it comes.
        Dim ldteGiveUp As Date = Now.AddSeconds(5)
        While lobjRows.Items.Count = 0 AndAlso Now < ldteGiveUp
            Application.DoEvents()
        End While
        lobjRows.Items.Cast(Of ListViewItem).Last().Selected = True
        Press(lobjList, "btnEdit")
        Assert.Equal({"USER", "Derivative", "PERCENTAGE", "12"}, {"cboUserProfilelevel", "cboCMMarketId", "cboCMMarginType", "txtCMValue"}.Select(Function(c) Part(Of Control)(lobjList, c).Text))
        lobjList.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' Add locks the list's search fields while the editor is open; Cancel gives them back.
    ''' </summary>
    <Fact>
    Public Sub ListContractMargin_CancelGivesTheSearchFieldsBack()
        BrokerStandIn.LogIn("admin1")
        Dim lobjList As ListContractMargin = Open(New ListContractMargin)
        Dim lobjSymbol As Control = Part(Of Control)(Part(Of Control)(lobjList, "ctlSearchControl"), "txtSymbol")
        Press(lobjList, "btnAdd")
        Assert.False(lobjSymbol.Enabled)
        Press(lobjList, "btnCancel")
        Assert.True(lobjSymbol.Enabled)
        lobjList.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' A user limit added for CLIENT1 on NSE's futures and edited from the list, on the server
    ''' stand-in: the edit shows the instrument type saved (the save keeps its first three letters);
    ''' the seeded limit of CLIENT1 opens for Edit and saves as well. The list's RLLimit shows each
    ''' row's amount as saved.
    ''' </summary>
    <Fact>
    Public Sub ListRightLimits_AnEditShowsTheSavedInstrumentType()
        BrokerStandIn.LogIn("admin1")
        Dim lobjList As ListRightLimits = Open(New ListRightLimits)
        lobjList.ParentForm.ClientSize = New Drawing.Size(900, 500)
        lobjList.BackofficeId = "CLIENT1"
        Dim lobjRows As ListView = Part(Of ListView)(lobjList, "ctlInheritedList")
        Dim Cell As Func(Of String, String) = Function(i) lobjRows.Items.Cast(Of ListViewItem).Single(Function(r) r.Text = i).SubItems(lobjRows.Columns.Cast(Of ColumnHeader).First(Function(h) h.Text = "RLLimit").Index).Text

        Press(lobjList, "btnAdd")
        Part(Of ComboBox)(lobjList, "cboRLCategory").SelectedIndex = 1
        Part(Of ComboBox)(lobjList, "cboRLExchange").SelectedItem = "NSE"
        Part(Of ComboBox)(lobjList, "cboRLMarket").SelectedItem = "Derivative"
        Part(Of ComboBox)(lobjList, "cboRLCommInstType").SelectedItem = "Futures"
        For Each lobjAmount As TextBox In Part(Of Control)(lobjList, "pnlRightsControls").Controls.OfType(Of TextBox)().Where(Function(t) t.Tag IsNot Nothing AndAlso t.Tag.ToString.Length > 0)
            lobjAmount.Text = "500000"
        Next
        Assert.Contains("Successfully Added", Press(lobjList, "btnSubmit"))

        lobjRows.Items.Cast(Of ListViewItem).Last().Selected = True
        Assert.Equal("500000", Cell(lobjRows.SelectedItems(0).Text))
        Press(lobjList, "btnEdit")
        Assert.Equal("Futures", Part(Of ComboBox)(lobjList, "cboRLCommInstType").Text)

        ' The seeded limit of CLIENT1 (RLID 1) opens for Edit with its turnover limit too, and saves a new one.
        lobjRows.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "1").Selected = True
        Press(lobjList, "btnEdit")
        Assert.Equal("1000000", Part(Of TextBox)(lobjList, "txtRLTurnoverLimit").Text)
        Part(Of TextBox)(lobjList, "txtRLTurnoverLimit").Text = "1250000"
        Assert.Contains("Successfully Updated", Press(lobjList, "btnSubmit"))
        Assert.Equal("1250000", Cell("1"))
        lobjList.ParentForm.Close()
    End Sub

End Class
