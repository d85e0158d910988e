Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The scrips that the order screens offer once the login has read the masters: the odd lot and
''' auction screens' symbol and scrip code lists.
''' </summary>
Public Class ScripChoicesTests

    ''' <summary>The masters of the ZALVITRO equities ALPHA (500325) and BETA (500112), then the login of a trader of the categories given.</summary>
    Private Shared Sub LogInOnMasters(ByVal pstrCategories As String)
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                    "INSERT INTO Securities VALUES (1, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);" &
                    "INSERT INTO Securities VALUES (2, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', 'A', 2);"
                lobjCommand.ExecuteNonQuery()
            End Using
        End Using
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|" & pstrCategories & "|"))
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal pobjForm As Control, ByVal pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    ''' <summary>
    ''' The odd lot screen lists the session's ZALVITRO equities and their scrip codes; a symbol
    ''' chosen gives its scrip code, and the odd lot goes out on that scrip.
    ''' </summary>
    <Fact>
    Public Sub AnOddLotIsChosenBySymbolFromTheListsAndSentOnItsScrip()
        Using lobjFolder As New RunnerFolder()
            Try
                LogInOnMasters("1^1^1^1")
                Dim lobjRequests As New List(Of String)
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order 1000000001 Pending|0"), lobjForm As New FrmOddLot
                    ' It opens with no message, where an empty master showed "Scrip Not Found in master.".
                    Assert.Null(AdminTests.MessageOf(Sub()
                                                         lobjForm.InitializeData()
                                                         lobjForm.Show()
                                                     End Sub))
                    Dim lobjSymbol As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjForm, "txtSymbol")
                    Assert.Equal({"ALPHA", "BETA"}, lobjSymbol.Choices)
                    Assert.Equal({"500112", "500325"}, Find(Of GUI.AutoCompleteTextBox)(lobjForm, "cboScripCode").Choices.OrderBy(Function(c) c).ToArray())
                    lobjSymbol.SelectedIndex = lobjSymbol.FindStringExact("BETA")
                    Assert.Equal("500112", Find(Of Control)(lobjForm, "cboScripCode").Text)
                    Find(Of ComboBox)(lobjForm, "cboBuySell").SelectedItem = Constants.General.BUY
                    Find(Of Control)(lobjForm, "txtoddLotQty").Text = "7"
                    Find(Of Control)(lobjForm, "txtOddlotPrice").Text = "2390"
                    AdminTests.MessageOf(Sub() Find(Of Button)(lobjForm, "btnPlaceOddLotOrder").PerformClick())
                    ' Until the screen has asked for the odd lots again, a second after the answer.
                    Dim ldteGiveUp As Date = Now.AddSeconds(5)
                    While lobjRequests.Count < 2 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                End Using
                For Each lstrField As String In {"OEBSEToken=500112&", "OEVolume=7&", "OEPrice=2390&"}
                    Assert.Contains(lstrField, lobjRequests(0) & "&")
                Next
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>The auction depth on ZALVITRO lists the equities' scrip codes; one chosen gives its symbol and series.</summary>
    <Fact>
    Public Sub AuctionDepthListsTheScripCodesAndTakesTheOneChosen()
        Using lobjFolder As New RunnerFolder()
            Try
                LogInOnMasters("1^1^1^1")
                modMDI.gstrDefaultExchange = "ZALVITRO"
                Using lobjAuction As New frmAuctionMBP
                    lobjAuction.Show()
                    Dim lobjCode As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjAuction, "cboScripCode")
                    Assert.Equal({"500112", "500325"}, lobjCode.Choices.OrderBy(Function(c) c).ToArray())
                    lobjCode.SelectedIndex = lobjCode.FindStringExact("500325")
                    Assert.Equal({"ALPHA", "EQ"}, {lobjAuction.txtSymbol.Text, lobjAuction.txtSeries.Text})
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

End Class
