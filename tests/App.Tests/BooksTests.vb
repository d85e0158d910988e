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
