Imports GUI
Imports Xunit

''' <summary>
''' The input and display rules of the controls every screen is built from. Keys are typed through
''' the controls' own key handling, as the keyboard drives it.
''' </summary>
Public Class ControlTests

    Private Class TypedTextbox
        Inherits cmpTextbox
        Public Function Press(ByVal pchrKey As Char) As KeyPressEventArgs
            Dim e As New KeyPressEventArgs(pchrKey)
            OnKeyPress(e)
            Return e
        End Function
    End Class

    Private Class TypedAutoComplete
        Inherits AutoCompleteTextBox
        Public Function Press(ByVal pchrKey As Char) As KeyPressEventArgs
            Dim e As New KeyPressEventArgs(pchrKey)
            OnKeyPress(e)
            Return e
        End Function
    End Class

    <Fact>
    Public Sub Textbox_RefusesTheRecordSeparators()
        Using txtClient As New TypedTextbox
            Assert.True(txtClient.Press("|"c).Handled)
            Assert.True(txtClient.Press("~"c).Handled)
            Assert.False(txtClient.Press("A"c).Handled)
            Assert.False(txtClient.Press("5"c).Handled)
        End Using
    End Sub

    <Fact>
    Public Sub SymbolBox_UpperCasesLetters_AndRefusesSigns()
        Using cboSymbol As New TypedAutoComplete
            Dim e As KeyPressEventArgs = cboSymbol.Press("r"c)
            Assert.Equal("R"c, e.KeyChar)
            Assert.False(e.Handled)
            Assert.True(cboSymbol.Press("+"c).Handled)
            Assert.True(cboSymbol.Press("-"c).Handled)
        End Using
    End Sub

    <Fact>
    Public Sub TabPage_PadsItsTitle_MoreWhenItCanBeClosed()
        Using tabOrders As New cmpTabPage, tabTrades As New cmpTabPage With {.ShowCloseButton = True}
            tabOrders.Text = " Orders "
            tabTrades.Text = " Trades "
            Assert.Equal("Orders   ", tabOrders.Text)
            Assert.Equal(" Trades      ", tabTrades.Text)
            Assert.Equal(" Orders ", tabOrders.MyText)
        End Using
    End Sub

    <Fact>
    Public Sub UserControl_TakesItsParentsColour_UnlessToldToSkip()
        Using pnlHost As New Panel With {.BackColor = Color.Red}
            Dim ctlFollow As New cmpUserControl, ctlOwn As New cmpUserControl With {.SkipOverride = True}
            pnlHost.Controls.AddRange({ctlFollow, ctlOwn})
            ctlFollow.BackColor = Color.Blue
            ctlOwn.BackColor = Color.Blue
            Assert.Equal(Color.Red.ToArgb, ctlFollow.BackColor.ToArgb)
            Assert.Equal(Color.Blue.ToArgb, ctlOwn.BackColor.ToArgb)
        End Using
    End Sub
End Class
