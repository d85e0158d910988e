Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Mutual funds: the SIP registration of a scheme of the masters and the Star MF purchase and
''' redemption, as the screens send them.
''' </summary>
Public Class MutualFundTests

    ''' <summary>The masters with one SIP scheme, ALPHAEQ-GR (unique number 440001, NAV 45.25).</summary>
    Private Shared Sub WriteSchemes()
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                    "INSERT INTO StarMFContracts VALUES (440001, 'ALPHAEQ-GR', 'AEG01', 'AEQG', 'INF000A01011', 'ALPHAMF', 'ALPHA EQUITY FUND', 'DP', 5000, 1, 1000000, 'Y', '14:00', 'DP', 1, 1, 100000, 'Y', '15:00', 'RTA1', 'Y', 'N', 'EQUITY', 'Y', 'N', 'N', 'T2', 1, 45.25);"
                lobjCommand.ExecuteNonQuery()
            End Using
        End Using
        LoginTests.LogIn()
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal pobjForm As Control, ByVal pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    ''' <summary>
    ''' The scheme chosen by AMC and name gives its code, whose frequencies the server lists; the
    ''' registration sends the scheme, frequency, amount and count under the registration's names.
    ''' </summary>
    <Fact>
    Public Sub ASIPRegistrationSendsTheSchemeAndFrequencyChosen()
        Using lobjFolder As New RunnerFolder()
            Try
                WriteSchemes()
                Dim lobjRequests As New List(Of String)
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||~MONTHLY|1,15|500|100000|6|120|100", "SIP registration 1 of ALPHAEQ-GR registered"), lobjForm As New frmMFSIP
                    lobjForm.Show()
                    Find(Of ComboBox)(lobjForm, "cmbSchemeCode").SelectedIndex = 0
                    Find(Of ComboBox)(lobjForm, "cmbfreqtype").SelectedIndex = 0
                    Find(Of NumericUpDown)(lobjForm, "txtinstallmentAmount").Value = 2500
                    Find(Of NumericUpDown)(lobjForm, "txtNumberOfInstallments").Value = 12
                    For Each lstrBox As String In {"txtClientCode", "txtSubBrokerCode", "txtEUIN"}
                        Find(Of Control)(lobjForm, lstrBox).Text = "X1"
                    Next
                    AdminTests.MessageOf(Sub() Find(Of Button)(lobjForm, "btnSubmit").PerformClick())
                End Using
                Assert.StartsWith("/GetSIPSchemeDetails?SchemeCode=ALPHAEQ-GR&", lobjRequests(0))
                For Each lstrField As String In {"AMCCode=ALPHAMF&", "schemecode=ALPHAEQ-GR&", "frequencytype=MONTHLY&", "installmentamount=2500&", "numberofinstallments=12&"}
                    Assert.Contains(lstrField, lobjRequests(1))
                Next
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A purchase sends the amount times 10000 as the price of quantity 1; a redemption the units
    ''' times 10000 as the quantity, a sell; both of the scheme's unique number and series "*M".
    ''' </summary>
    <Fact>
    Public Sub AStarMFPurchaseAndRedemptionSendTheSchemeWithAmountOrUnits()
        Using lobjFolder As New RunnerFolder()
            Try
                WriteSchemes()
                Dim lobjRequests As New List(Of String)
                Dim lintAnswers As Integer = 0
                ' A refusal that names BUY is raised as OrderSent without a dialog: each answer is counted when handled.
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|No BUY or SELL now|0"), lobjForm As New frmStarMFBuySell("ALPHAEQ-GR", "45.25", "440001", True, False)
                    AddHandler lobjForm.OrderSent, Sub(m, s) Threading.Interlocked.Increment(lintAnswers)
                    For Each lobjStep As Tuple(Of Boolean, String) In {Tuple.Create(True, "10000"), Tuple.Create(False, "25")}
                        lobjForm.SetValuesTotheControl("ALPHAEQ-GR", "45.25", "440001", lobjStep.Item1, False)
                        lobjForm.Show()
                        Find(Of Control)(lobjForm, "txtAmountorQty").Text = lobjStep.Item2
                        Find(Of Control)(lobjForm, "txtEUINs").Text = "E1"
                        Find(Of LoginBackOfficeIdControl.BackOffice)(lobjForm, "BackOffice1").SetTxtBackOfficeId = "CLIENT1"
                        Dim lintSent As Integer = lobjRequests.Count
                        AdminTests.MessageOf(Sub() Find(Of Button)(lobjForm, "btnPlaceOrder").PerformClick())
                        Dim ldteGiveUp As Date = Now.AddSeconds(5)
                        While lintAnswers = lintSent AndAlso Now < ldteGiveUp
                            Application.DoEvents()
                            Threading.Thread.Sleep(50)
                        End While
                    Next
                End Using
                Assert.Equal(2, lobjRequests.Count)
                For Each lstrField As String In {"OEToken=440001&", "OESymbol=ALPHAEQ-GR&", "OESeries=*M&", "OEBuySellIndicator=1&", "OEVolume=1&", "OEPrice=100000000&"}
                    Assert.Contains(lstrField, Uri.UnescapeDataString(lobjRequests(0)))
                Next
                For Each lstrField As String In {"OEToken=440001&", "OEBuySellIndicator=2&", "OEVolume=250000&"}
                    Assert.Contains(lstrField, Uri.UnescapeDataString(lobjRequests(1)))
                Next
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

End Class
