Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Books and positions: the partial square-off of a net position hands on the quantity the user
''' chose, never more than the carried quantity, and a cancel as -1.
''' </summary>
Public Class BooksTests

    Private Shared Function SquareOffWith(ByVal pintNetQty As Integer, ByVal pstrQty As String, ByVal pstrButton As String) As Integer
        Dim lintSelected As Integer = Integer.MinValue
        Using lobjForm As New frmPartialSquareOffQtyForm(pintNetQty)
            AddHandler lobjForm.QtySelected, Sub(pintQty) lintSelected = pintQty
            lobjForm.Show()
            lobjForm.Controls.Find("txtQty", True)(0).Text = pstrQty
            AdminTests.MessageOf(Sub() lobjForm.GetType.GetMethod(pstrButton & "_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty}))
            Application.DoEvents()
        End Using
        Return lintSelected
    End Function

    ''' <summary>
    ''' An order book answer: two orders under the book's column names, then the totals record
    ''' that the book reads apart (header field 2 counts it).
    ''' </summary>
    Private Const ORDERS As String = "0||3|10~OEID|Exch|Market|Symbol|Buy/Sell|Qty|Pending Qty|Price|Value|Status~N|S|S|S|S|N|N|N|N|S~40|80|80|80|60|40|80|60|60|80~1|2|3|4|5|6|7|8|9|10" &
        "~1|ZALVITRO|Equity|ALPHA|Buy|10|10|2400|24000|Pending~2|ZALVITRO|Equity|BETA|Sell|2|0|800|1600|Traded~|||||12|10||25600|"

    ''' <summary>
    ''' The order book opens with its status filters, lists the server's orders without the totals
    ''' record, finds its columns by the key map's common names, and asks for the chosen status.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBookListsTheServersOrdersAndAsksForTheChosenStatus()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjBook As New frmListOrders
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            lobjBook.Show()
            lobjBook.RefreshForm(ORDERS, "")
            Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
            Assert.Equal(2, lobjList.GetItemCount)
            Assert.Equal("Traded", lobjList.GetValueOfObjectAt(lobjList.GetModelObject(1), lobjList.GetColumnIndex("Status")))
            Assert.Equal(12, CInt(lobjBook.GetValue(KeyMaps.KeyMapConstants.TOTALQTY)))
            Dim lobjStatus As ComboBox = CType(lobjBook.Controls.Find("cboStatus", True)(0), ComboBox)
            Assert.Equal({"All", "Pending", "Traded", "Cancelled"}, lobjStatus.Items.Cast(Of String).ToArray)
            lobjStatus.SelectedIndex = 1
            GetType(frmListOrders).GetMethod("SetValueParametersFromControl", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjBook, {"", "", "", "", ""})
            Dim larrNames() As String = CType(GetType(frmListOrders).GetField("mstrNameParameters", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjBook), String())
            Dim larrValues() As String = CType(GetType(frmListOrders).GetField("mstrValueParameters", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjBook), String())
            Assert.Equal("1", larrValues(Array.IndexOf(larrNames, "OEStatus")))
            modMDI.gobjKeyMapController = Nothing
            GUI.cmpForm.FormColumnHash = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub PartialSquareOffOfAShortPositionHandsOnTheChosenQuantity()
        ' A net position of -300 may be closed by up to 300; 300 itself is allowed.
        Assert.Equal(100, SquareOffWith(-300, "100", "btnOK"))
        Assert.Equal(300, SquareOffWith(-300, "300", "btnOK"))
    End Sub

    <Fact>
    Public Sub CancellingThePartialSquareOffReportsMinusOne()
        Assert.Equal(-1, SquareOffWith(300, "50", "btnCancel"))
    End Sub

End Class
