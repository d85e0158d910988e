' Checks the input and display rules of the GUI library's controls by calling their protected
' handlers directly. Small subclasses expose OnKeyPress and WndProc so a test can feed in a key or
' a notification and read back what the control did to the event or the message. Only the tab test
' shows a form and moves the cursor.
Imports GUI
Imports Xunit

''' <summary>
''' The input and display rules of the controls every screen is built from. Keys are typed through
''' the controls' own key handling, as the keyboard drives it.
''' </summary>
Public Class ControlTests

    Private Class TypedTextbox
        Inherits cmpTextbox
        ''' <summary>
        ''' OnKeyPress is protected, so the subclass raises it and returns the event args, letting a
        ''' test read Handled and any change the handler made to KeyChar.
        ''' </summary>
        Public Function Press(ByVal pchrKey As Char) As KeyPressEventArgs
            Dim e As New KeyPressEventArgs(pchrKey)
            OnKeyPress(e)
            Return e
        End Function
    End Class

    Private Class NotifiedTabControl
        Inherits cmpTabControl
        Public Function Notify(ByVal pintCode As Integer) As IntPtr
            ' The notify header as the system lays it out: window, control id (both pointer wide), code.
            Dim ptrHeader As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(IntPtr.Size * 3)
            Runtime.InteropServices.Marshal.WriteIntPtr(ptrHeader, 0, Handle)
            Runtime.InteropServices.Marshal.WriteIntPtr(ptrHeader, IntPtr.Size, New IntPtr(1))
            Runtime.InteropServices.Marshal.WriteInt32(ptrHeader, IntPtr.Size * 2, pintCode)
            ' The message goes straight to WndProc with the header as its LParam, so the control's
            ' own handling runs with no notification from the system; the header memory is freed
            ' afterwards.
            Dim m As Message = Message.Create(Handle, &H204E, IntPtr.Zero, ptrHeader)
            WndProc(m)
            Runtime.InteropServices.Marshal.FreeHGlobal(ptrHeader)
            ' Result holds whatever the control's handler set on the message.
            Return m.Result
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
            ' Both separators are swallowed, while ordinary letters and digits pass.
            Assert.True(txtClient.Press("|"c).Handled)
            Assert.True(txtClient.Press("~"c).Handled)
            Assert.False(txtClient.Press("A"c).Handled)
            Assert.False(txtClient.Press("5"c).Handled)
        End Using
    End Sub

    <Fact>
    Public Sub SymbolBox_UpperCasesLetters_AndRefusesSigns()
        Using cboSymbol As New TypedAutoComplete
            ' A lower-case letter is turned into upper case within the event itself and still let
            ' through.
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
            ' " Orders " shows as Orders followed by three spaces, while the closable page starts
            ' with a space and ends with six; MyText keeps the text exactly as set.
            Assert.Equal("Orders   ", tabOrders.Text)
            Assert.Equal(" Trades      ", tabTrades.Text)
            Assert.Equal(" Orders ", tabOrders.MyText)
        End Using
    End Sub

    <Fact>
    Public Sub TabControl_RefusesADisabledTab_ClickedOnItsHeader()
        Using frmHost As New Form, tabMain As New NotifiedTabControl With {.Dock = DockStyle.Fill}
            Dim tabOrders As New cmpTabPage With {.Text = "Orders"}, tabTrades As New cmpTabPage With {.Text = "Trades", .Enabled = False}
            tabMain.TabPages.AddRange({tabOrders, tabTrades})
            frmHost.Controls.Add(tabMain)
            frmHost.Show()
            Dim rctTrades As Rectangle = tabMain.GetTabRect(1)
            ' The cursor is placed at the middle of the disabled tab's header before the
            ' notification, where a click on it would leave it.
            Cursor.Position = tabMain.PointToScreen(New Point(rctTrades.X + rctTrades.Width \ 2, rctTrades.Y + rctTrades.Height \ 2))
            ' A result of 1 is what the test takes as the change to the disabled tab being
            ' refused.
            Assert.Equal(New IntPtr(1), tabMain.Notify(-552))
        End Using
    End Sub

    <Fact>
    Public Sub UserControl_TakesItsParentsColour_UnlessToldToSkip()
        Using pnlHost As New Panel With {.BackColor = Color.Red}
            Dim ctlFollow As New cmpUserControl, ctlOwn As New cmpUserControl With {.SkipOverride = True}
            pnlHost.Controls.AddRange({ctlFollow, ctlOwn})
            ' Both controls are set to blue after joining the red panel; only the one with
            ' SkipOverride keeps it.
            ctlFollow.BackColor = Color.Blue
            ctlOwn.BackColor = Color.Blue
            ' Colours are compared by ARGB because Color equality also compares whether a colour
            ' is named, so a named Red and the same value built from numbers would differ.
            Assert.Equal(Color.Red.ToArgb, ctlFollow.BackColor.ToArgb)
            Assert.Equal(Color.Blue.ToArgb, ctlOwn.BackColor.ToArgb)
        End Using
    End Sub
End Class
