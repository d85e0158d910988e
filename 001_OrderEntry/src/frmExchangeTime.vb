' Builds its clock control in code, starts the control's timer and registers itself in
' gfrmExchangeTime, which the broadcast router reads to pass time messages here. Closing the
' window stops the timer and clears that registration.
Imports Infrastructure

''' <summary>
''' Window with the exchanges' clocks: an ExchangeTime control that counts on from the last time
''' message (code 63) of each exchange.
''' </summary>
Public Class frmExchangeTime
    Inherits System.Windows.Forms.Form

    Friend WithEvents ctlExchangeTime As ExchangeTime

    Public Sub New()
        ctlExchangeTime = New ExchangeTime With {.Dock = DockStyle.Fill, .Name = "ctlExchangeTime"}
        Me.Controls.Add(ctlExchangeTime)
        Me.ClientSize = New System.Drawing.Size(260, 60)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExchangeTime"
        Me.Text = "Exchange Time"
        ctlExchangeTime.ActivateTimer(True)
        gfrmExchangeTime = Me
    End Sub

    ''' <summary>A time message: code, time "HH:mm:ss", exchange, market.</summary>
    Public Sub MessageArrived(ByVal pstrMessage As String)
        Try
            Dim lstrFields() As String = pstrMessage.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR))
            ' Lines with fewer than three fields or any other code are dropped silently; a field
            ' past the third, such as the market, is never read.
            If lstrFields.Length < 3 OrElse lstrFields(0) <> "63" Then Exit Sub
            ' A malformed time makes TimeSpan.Parse throw; the catch logs it instead of letting it
            ' reach the broadcast router.
            ctlExchangeTime.StartTimeDisplay(gobjUtilityEMS.GetExchangeString(lstrFields(2)), Date.Today.Add(TimeSpan.Parse(lstrFields(1))))
        Catch ex As Exception
            Logger.WriteLog("frmExchangeTime MessageArrived " & ex.Message)
        End Try
    End Sub

    Private Sub frmExchangeTime_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ctlExchangeTime.ActivateTimer(False)
        ' The global is cleared only while it still points at this window, so a newer window
        ' registered since then is kept.
        If gfrmExchangeTime Is Me Then gfrmExchangeTime = Nothing
    End Sub

End Class
