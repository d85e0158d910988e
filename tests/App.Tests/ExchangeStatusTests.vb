Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Exchange Status (Tools) on the server stand-in, after admin1's login.
''' </summary>
Public Class ExchangeStatusTests

    ''' <summary>
    ''' Get Messages lists the exchange's messages of the error number, exchange and segment
    ''' chosen in the combos, and none for a choice with no messages.
    ''' </summary>
    <Fact>
    Public Sub GetMessagesListsTheMessagesOfTheErrorNumberExchangeAndSegmentChosen()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
        Using lobjForm As New frmExchangeErrorMessages
            lobjForm.Show()
            Dim Choose As Action(Of String, String) = Sub(pstrCombo, pstrItem) CType(lobjForm.Controls.Find(pstrCombo, True)(0), ComboBox).SelectedItem = pstrItem
            Dim lobjList As ListView = CType(lobjForm.Controls.Find("ctlInheritedList", True)(0), ListView)
            Dim Listed As Func(Of IEnumerable(Of String)) = Function()
                                                               CType(lobjForm.Controls.Find("btnGetMessages", True)(0), Button).PerformClick()
                                                               Return lobjList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text & " " & i.SubItems(3).Text).ToList()
                                                           End Function
            Choose("cboErrorNo", "1")
            Choose("cboExchange", "ZALVITRO")
            Choose("cboSegment", "Equity")
            Assert.Equal({"1 Order price is outside the day's price band", "1 Order quantity is not a multiple of the market lot"}, Listed())
            Choose("cboErrorNo", "3")
            Assert.Empty(Listed())
        End Using
    End Sub

End Class
