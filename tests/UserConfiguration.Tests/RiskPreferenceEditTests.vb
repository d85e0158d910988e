' Adds a risk preference for CLIENT1 through ListRiskPreferences and then edits it, using the
' shared Open, Part and Press helpers after logging in as admin1. The added row's id and
' URPBITVALUE are captured, so the edited row can be found again by id and its flags compared.
Imports UserConfiguration
Imports Xunit

Partial Public Class ScreenRulesTests

    ''' <summary>
    ''' A risk preference added for CLIENT1 and edited from the list, on the server stand-in: the
    ''' edit keeps the new flags and the row's back office id, and the list shows it under it.
    ''' </summary>
    <Fact>
    Public Sub ListRiskPreferences_AnEditKeepsTheRowsBackOfficeId()
        BrokerStandIn.LogIn("admin1")
        Dim lobjList As ListRiskPreferences = Open(New ListRiskPreferences)
        lobjList.ParentForm.ClientSize = New Drawing.Size(900, 500)
        lobjList.BackofficeId = "CLIENT1"
        Dim lobjRows As ListView = Part(Of ListView)(lobjList, "ctlInheritedList")
        ' Cell finds a column by its header text, so the checks do not depend on column order.
        Dim Cell As Func(Of ListViewItem, String, String) = Function(i, c) i.SubItems(lobjRows.Columns.Cast(Of ColumnHeader).First(Function(h) h.Text = c).Index).Text

        Press(lobjList, "btnAdd")
        Part(Of ComboBox)(lobjList, "cboURPExchange").SelectedIndex = 1
        Part(Of ComboBox)(lobjList, "cboURPMarket").SelectedIndex = 1
        Part(Of ComboBox)(lobjList, "cboURPProduct").SelectedIndex = 0
        Part(Of CheckBox)(lobjList, "chkMargin1").Checked = True
        Assert.Contains("Successfully Added", Press(lobjList, "btnSubmit"))
        ' The newly added record is taken to be the list's last row.
        Dim lobjAdded As ListViewItem = lobjRows.Items.Cast(Of ListViewItem).Last()
        Dim lstrId As String = lobjAdded.Text, lstrFlags As String = Cell(lobjAdded, "URPBITVALUE")

        lobjAdded.Selected = True
        Press(lobjList, "btnEdit")
        Assert.Equal("CLIENT1", Part(Of TextBox)(lobjList, "txtUSBackOfficeId").Text)
        ' Ticking a second box must change the stored bit value.
        Part(Of CheckBox)(lobjList, "chkMTM2").Checked = True
        Assert.Contains("Successfully Updated", Press(lobjList, "btnSubmit"))
        ' Single fails if the edit left no row, or more than one row, with the added id.
        Dim lobjEdited As ListViewItem = lobjRows.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = lstrId)
        Assert.NotEqual(lstrFlags, Cell(lobjEdited, "URPBITVALUE"))
        Assert.Equal("CLIENT1", Cell(lobjEdited, "USBackOfficeId"))
        lobjList.ParentForm.Close()
    End Sub

End Class
