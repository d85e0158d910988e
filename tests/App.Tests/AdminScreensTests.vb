Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Administration screens that read the server's answers in their own layouts: groups, the
''' preferred exchanges, the profile search, the downloads and the user configurations.
''' </summary>
Public Class AdminScreensTests

    Private Shared Function Invoke(ByVal pobjForm As Object, ByVal pstrMethod As String, ByVal ParamArray parrArguments() As Object) As Object
        Return pobjForm.GetType().GetMethod(pstrMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(pobjForm, parrArguments)
    End Function

    ''' <summary>
    ''' The preferred exchange of each market comes as market|exchange records after the header;
    ''' a changed one is saved as "market|exchange~..." in MKTEXCH.
    ''' </summary>
    <Fact>
    Public Sub ThePreferredExchangesShowAndAChangedOneIsSaved()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~1|1|~2|2|~4|2|", "0|Preferred exchanges saved|0"), lobjForm As New frmUserPrefExch
            lobjForm.Show()
            Dim lobjEquity As ComboBox = CType(lobjForm.Controls.Find("cboEquityExch", True)(0), ComboBox)
            Assert.Equal({"ZALVITRO", "NSE", "NSE"}, {"cboEquityExch", "cboDervExch", "cboCurrencyExch"}.Select(Function(n) lobjForm.Controls.Find(n, True)(0).Text))
            lobjEquity.SelectedIndex = 1
            Assert.StartsWith("Preferred Exchange Settings", AdminTests.MessageOf(Sub() Invoke(lobjForm, "btnSave_Click", Nothing, EventArgs.Empty)))
            Assert.Contains("MKTEXCH=1|2~2|2~4|2", Uri.UnescapeDataString(lobjRequests(1)))
        End Using
    End Sub

End Class
