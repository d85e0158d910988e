Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Parts that many screens share: the lists that screens fill row by row, the contract and user searches, the screens the menu opens.
''' </summary>
Public Class SharedPartsTests

    <Fact>
    Public Sub AScripAddedToABasketListShowsFirstBesideTheLoadedOnes()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lstBasket As New InheritedList.InheritedVirtualListfast
            lstBasket.SetMessage("0||1|3|~ScripCode|Symbol|Weightage~SLA|SLA|SRN~100|100|100~1|2|3~500325|ALPHA|60")
            lstBasket.insertItem(New RecordSplitter.RecordHelper("0||1|3|~ScripCode|Symbol|Weightage~SLA|SLA|SRN~100|100|100~1|2|3~532540|GAMMA|40"), 5, Nothing)
            Assert.Equal(2, lstBasket.Items.Count)
            Assert.Equal({"GAMMA", "ALPHA"}, {lstBasket.GetItemAt(0, 1), lstBasket.GetItemAt(1, 1)})
        End Using
    End Sub

    <Fact>
    Public Sub AfterLoginTheContractSearchOpensOnTheSessionsExchanges()
        LoginTests.LogIn()
        Using lobjSearch As New Search.frmSearchContracts
            lobjSearch.Show()
            Assert.Contains("ZALVITRO", CType(GetType(Search.frmSearchContracts).GetProperty("cboExchange", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjSearch), ComboBox).Items.Cast(Of Object).Select(Function(i) i.ToString()))
        End Using
    End Sub

    <Fact>
    Public Sub AUserSearchHiddenByItsReceiverLeavesTheScreensEnabled()
        LoginTests.LogIn()
        Using frmScreen As New Form, frmSearch As New Search.frmUserSearch
            frmScreen.Show()
            ' As Add Limits' ReceiveSelectedUser ends the search.
            AddHandler frmSearch.Shown, Sub() frmSearch.Hide()
            frmSearch.ShowDialog()
            Assert.True(frmScreen.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Every screen that the main window's menu opens by name (OpenScreen) is a form of the
    ''' terminal.
    ''' </summary>
    <Fact>
    Public Sub EveryScreenTheMenuOpensByNameIsAForm()
        For Each lstrFile As String In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../001_OrderEntry/src"), "frmMDI*.vb")
            For Each lobjName As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(lstrFile), "OpenScreen\(""([\w.]+)""\)")
                Assert.True(GetType(frmMDI).Assembly.GetType(lobjName.Groups(1).Value) IsNot Nothing, lobjName.Groups(1).Value)
            Next
        Next
    End Sub

End Class
