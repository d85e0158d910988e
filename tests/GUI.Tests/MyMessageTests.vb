' Drives MyMessage.Show's modal dialog the way a user would. Answer starts a Windows Forms timer
' before Show blocks in its modal loop, then finds the open modal form on a tick and hands it to
' each test's action, which reads the dialog and clicks or closes it. Whatever Show returns after
' that is checked. MY_TITLE is shared state: it is set in one test and stays set for the tests
' after it.
Imports CommonDialog
Imports Xunit

' Windows Forms under Mono draws through one native toolkit that is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' MyMessage shows its dialog modally; each test answers it from a timer, as a user would, and
''' reads what Show returns.
''' </summary>
Public Class MyMessageTests

    ''' <summary>Shows a dialog and lets pobjAnswer act on it once it is open.</summary>
    Private Shared Function Answer(ByVal pobjShow As Func(Of CustomDialogResults), ByVal pobjAnswer As Action(Of Form)) As CustomDialogResults
        ' The timer has to start before Show is called, because Show does not return until the
        ' dialog closes. This timer ticks on the same message loop, so the answer runs on the UI
        ' thread while the dialog is open, polling every 50 ms.
        Dim objTimer As New Timer With {.Interval = 50}
        AddHandler objTimer.Tick, Sub()
                                      Dim objDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                      ' Ticks that arrive before the dialog appears find no modal
                                      ' form, and the timer simply keeps polling.
                                      If objDialog Is Nothing Then Exit Sub
                                      ' Stopped before answering, so a later tick cannot act on
                                      ' the same dialog a second time.
                                      objTimer.Stop()
                                      pobjAnswer(objDialog)
                                  End Sub
        objTimer.Start()
        Return pobjShow()
    End Function

    Private Shared Function Part(ByVal pobjDialog As Form, ByVal pstrName As String) As Control
        ' Passing True makes Find search nested containers too. Indexing (0) throws if no control
        ' has that name, so a renamed button fails the test here.
        Return pobjDialog.Controls.Find(pstrName, True)(0)
    End Function

    <Fact>
    Public Sub Show_ReturnsTheButtonTheUserPressed()
        Dim enmResult As CustomDialogResults = Answer(
            Function() MyMessage.Show("Are you sure you want to LogOff?", "Trading", "Users", CustomDialogButtons.YesNo, CustomDialogIcons.Question),
            Sub(f) CType(Part(f, "btnNo"), Button).PerformClick())
        Assert.Equal(CustomDialogResults.No, enmResult)
    End Sub

    <Fact>
    Public Sub Show_OffersOnlyTheChosenButtons_AndFallsBackToTheSharedTitle()
        Dim astrVisible() As String = Nothing
        Dim strCaption As String = Nothing
        ' Both title arguments below are empty, so the caption asserted later can only come from
        ' this shared value.
        MyMessage.MY_TITLE = "Trading"
        Dim enmResult As CustomDialogResults = Answer(
            Function() MyMessage.Show("No User Selected", "", "", CustomDialogIcons.Information),
            Sub(f)
                ' Visibility is read while the dialog is still open; only btnOK should be shown
                ' when no button set is passed.
                astrVisible = (From strName In {"btnOK", "btnYes", "btnNo", "btnCancel"} Where Part(f, strName).Visible).ToArray()
                strCaption = f.Text
                CType(Part(f, "btnOK"), Button).PerformClick()
            End Sub)
        Assert.Equal({"btnOK"}, astrVisible)
        Assert.Equal("Trading", strCaption)
        Assert.Equal(CustomDialogResults.OK, enmResult)
    End Sub

    <Fact>
    Public Sub EnterPressesTheDefaultButton_EscapeTheCancelButton()
        Dim strEnter As String = Nothing, strEscape As String = Nothing
        ' The last argument picks the default button. With No, AcceptButton is btnNo, so pressing
        ' Enter answers No, while Escape maps to btnCancel.
        Dim enmResult As CustomDialogResults = Answer(
            Function() MyMessage.Show("Save changes?", "Trading", "Settings", "", CustomDialogButtons.YesNoCancel, CustomDialogIcons.Warning, CustomDialogResults.No),
            Sub(f)
                strEnter = CType(f.AcceptButton, Control).Name
                strEscape = CType(f.CancelButton, Control).Name
                f.AcceptButton.PerformClick()
            End Sub)
        Assert.Equal("btnNo", strEnter)
        Assert.Equal("btnCancel", strEscape)
        Assert.Equal(CustomDialogResults.No, enmResult)
    End Sub

    <Fact>
    Public Sub ClosingWithoutAButton_AnswersNone()
        ' Closing the form without clicking any button makes Show return None, even though OK and
        ' Cancel were offered.
        Dim enmResult As CustomDialogResults = Answer(
            Function() MyMessage.Show("Order placed", "Trading", "Orders", CustomDialogButtons.OKCancel, CustomDialogIcons.Error),
            Sub(f) f.Close())
        Assert.Equal(CustomDialogResults.None, enmResult)
    End Sub

    <Fact>
    Public Sub AnIconWithNoPicture_IsRefused()
        ' No timer is started here, so Show has to throw for the undeclared icon value 99 instead
        ' of opening a dialog that would block the test.
        Assert.Throws(Of ArgumentOutOfRangeException)(
            Function() MyMessage.Show("x", "Trading", "Orders", CType(99, CustomDialogIcons)))
    End Sub
End Class
