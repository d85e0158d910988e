Imports UserConfiguration
Imports Xunit

Partial Public Class ScreenRulesTests

    ''' <summary>
    ''' The Users screen's CP Code Mapping on the server stand-in, its Login/ID box handed each loaded
    ''' user as frmUser does: View lists the seeded participant codes, two mapped to the user loaded
    ''' last are saved, the CP master download lists them, and View again shows them mapped.
    ''' </summary>
    <Fact>
    Public Sub CPCode_MapsTheSeededCodesToTheLoadedUser()
        BrokerStandIn.LogIn("admin1")
        Dim lobjMapping As New CPCode With {.BackOfficeId = "CLIENT3", .strUSLoginID = "CLIENT3"}
        Open(lobjMapping)
        lobjMapping.BackOfficeId = "CLIENT1"
        lobjMapping.strUSLoginID = "CLIENT1"
        Part(Of ComboBox)(lobjMapping, "cboExchange").SelectedIndex = 1
        Part(Of ComboBox)(lobjMapping, "cboMarket").SelectedIndex = 1
        Assert.Equal("", Press(lobjMapping, "btnView"))
        Dim lobjCodes As ListBox = Part(Of ListBox)(lobjMapping, "lstCPCode"), lobjMapped As ListBox = Part(Of ListBox)(lobjMapping, "lstSelCPCode")
        Assert.Contains("CUST01 - FIRST CUSTODIAN", lobjCodes.Items.Cast(Of String))
        Assert.Equal(0, lobjMapped.Items.Count)

        lobjCodes.SetSelected(1, True)
        lobjCodes.SetSelected(2, True)
        Press(lobjMapping, "btnAdd")
        Assert.Contains("2 Participant Code(s) mapped to CLIENT1", Press(lobjMapping, "btnSave"))
        Assert.Equal(2, Utilities.UtilitiesHelper.UtilityEMS.GetInstance.dtInternalCPCodes.Select("CPCodeMappedUser = 'CLIENT1'").Length)

        Press(lobjMapping, "btnView")
        Assert.Equal({lobjCodes.Items(1), lobjCodes.Items(2)}, lobjMapped.Items.Cast(Of String))

        ' A mapped code that the filter keeps out of the available list is removed as well.
        Dim lstrKept As String = lobjMapped.Items(0)
        Part(Of TextBox)(lobjMapping, "txtCpCode").Text = "ZZZ"
        Press(lobjMapping, "btnView")
        lobjMapped.SetSelected(1, True)
        Press(lobjMapping, "btnRemove")
        Assert.Equal({lstrKept}, lobjMapped.Items.Cast(Of String))
        lobjMapping.ParentForm.Close()
    End Sub

End Class
