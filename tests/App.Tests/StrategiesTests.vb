Imports System.Data.SqlClient
Imports System.Reflection
Imports Xunit

''' <summary>
''' The strategies of a ZALRORO session, kept on the local SQL Server Express (tests/run.sh starts
''' its stand-in) through the connections that the login opens for the session.
''' </summary>
Partial Public Class OrderEntryTests

    ''' <summary>
    ''' A slicing placed in the session (two rounds of 4, by hand at 2450) is kept as a strategy
    ''' with the quote strategies, and each of its slices is sent.
    ''' </summary>
    <Fact>
    Public Sub AnOrderSlicingPlacedInAZALROROSessionIsKeptAsAStrategy()
        Dim lobjSlice As OrderEntry.CashOrderEntry = CashOrder("4", "2450")
        modMDI.OpenSQLExpressConnections()
        modMDI.gstrTransactionPwd = "trader1trans"
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed"), lobjForm As New frmOrderSlicing
            ' The variables that Slice reads from the screen.
            Dim lobjVariables As New Dictionary(Of String, Object) From {{"mobjOrderEntry", New ArrayList From {lobjSlice}}, {"mstrSliceType", "Limited Rounds"},
                {"mlngRounds", 2L}, {"mlngQuantityToSlice", 4L}, {"mintExchangeId", 1}, {"mintMarketId", 1}, {"mlngToken", 500325L}, {"mstrSymbol", "ALPHA"},
                {"mstrSeries", "EQ"}, {"mstrExchangeString", "ZALVITRO"}, {"mstrMarketString", "Equity"}, {"mstrLoginID", "CLIENT1"}, {"mstrBuySellString", Constants.General.BUY}, {"mstrPriceType", "MANUAL"}, {"mdecPrice", 2450D}}
            For Each lobjVariable As KeyValuePair(Of String, Object) In lobjVariables
                GetType(frmOrderSlicing).GetField(lobjVariable.Key, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lobjForm, lobjVariable.Value)
            Next
            GetType(frmOrderSlicing).GetMethod("btnStart_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty})
            Assert.True(CType(GetType(frmOrderSlicing).GetField("mobjThread", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjForm), Threading.Thread).Join(20000))
        End Using
        Dim lobjOrders As List(Of String) = lobjRequests.Where(Function(r) r.StartsWith("/AddOrder?")).ToList
        Assert.Equal(2, lobjOrders.Count)
        Assert.All(lobjOrders, Sub(r) Assert.Contains("OEVolume=2&", r))
        Using lobjCommand As New SqlCommand("SELECT Strategy_Name, Qty, No_of_Rounds FROM QuoteMaster WHERE CreatedBy = @UserId AND Token = @Token", modMDI.gobjQuoteEntryConn)
            lobjCommand.Parameters.AddWithValue("@UserId", 7)
            lobjCommand.Parameters.AddWithValue("@Token", 500325)
            Using lobjReader As SqlDataReader = lobjCommand.ExecuteReader()
                Assert.True(lobjReader.Read())
                Assert.Equal({"SLICE ALPHA", "4", "2"}, {CStr(lobjReader(0)), CStr(lobjReader(1)), CStr(lobjReader(2))})
            End Using
        End Using
    End Sub

End Class
