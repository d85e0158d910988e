' Formats trade feed messages into short coloured labels on a WinForms StatusStrip that acts as a
' trade ticker. SetMessageOnTicker passes each message to its own TradeInfoRetriever and builds
' the label text from the returned TradeTickerData. It then takes the buy or sell colour from
' TradeTickerSettings and hands the label to SetTextToTicker. SetTextToTicker moves to the strip's
' UI thread when called from another thread, and drops the oldest label once the strip has five or
' more items. Errors are logged and not rethrown.
Imports System.Text
Imports System.Windows.Forms.StatusStrip


Public Class TradeTickerController

    Private mobjTickerMessagesList As ArrayList
    ''' <summary>
    ''' One retriever per controller, so its CurrentTrade and CurrentOrder buffers are reused for
    ''' every message.
    ''' </summary>
    Private mobjTradeInfo As New TradeInfoRetriever
    Private mobjSbar As StatusStrip

    Public Sub New(ByRef pobjSbar As StatusStrip)
        mobjSbar = pobjSbar
        If mobjSbar IsNot Nothing Then

        End If
    End Sub

    'Setting message on ticker
    Public Sub SetMessageOnTicker(ByVal pstrTradeMessage As String)

        Dim objTradeTickerData As New TradeTickerData
        Dim objTradeTickerMessage As New StringBuilder

        Try

            objTradeTickerData = mobjTradeInfo.GetCurrentTradeInfo(modMDI.gobjUtilityLoginDetails.UserId, pstrTradeMessage, Nothing, Nothing)

            ' Nothing here means the message held no usable trade record, and no label is added.
            If objTradeTickerData IsNot Nothing Then

                'Forming the trade ticker message
                objTradeTickerMessage.Append(objTradeTickerData.Exchange)
                objTradeTickerMessage.Append(":")
                objTradeTickerMessage.Append(objTradeTickerData.Symbol)
                objTradeTickerMessage.Append(" ")
                objTradeTickerMessage.Append(objTradeTickerData.Quantity)
                objTradeTickerMessage.Append("@")
                objTradeTickerMessage.Append(objTradeTickerData.Price)
                objTradeTickerMessage.Append(":")
                ' ToUpper on a missing client code throws a NullReferenceException. The Catch
                ' below logs it and the message is dropped.
                objTradeTickerMessage.Append(objTradeTickerData.ClientCode.ToUpper)
                objTradeTickerData.TradeTickerMsg = objTradeTickerMessage.ToString

                'Setting message on ticker

                If objTradeTickerData.BuySell = Constants.General.BUY_VALUE Then
                    ' Any other BuySell value leaves MsgColor as Nothing, and the label keeps the
                    ' default colour.
                    objTradeTickerData.MsgColor = TradeTickerSettings.BuyColor
                ElseIf objTradeTickerData.BuySell = Constants.General.SELL_VALUE Then
                    objTradeTickerData.MsgColor = TradeTickerSettings.SellColor
                End If

                ' A new label is created for every message, and SetTextToTicker adds it to the
                ' strip.
                Dim lobjsbpanel As New System.Windows.Forms.ToolStripStatusLabel
                lobjsbpanel.AutoSize = True
                lobjsbpanel.BorderStyle = Border3DStyle.Sunken
                SetTextToTicker(lobjsbpanel, objTradeTickerData.TradeTickerMsg, objTradeTickerData.MsgColor)

            End If
            objTradeTickerData = Nothing
            objTradeTickerMessage = Nothing
            Me.mobjTickerMessagesList = Nothing
            ' Update is called only on the UI thread. On other threads, the Refresh at the end of
            ' the queued SetTextToTicker call repaints the strip.
            If Not Me.mobjSbar.InvokeRequired Then
                Me.mobjSbar.Update()
            End If

        Catch objEx As Exception
            Infrastructure.Logger.WriteLog("Error in SetMessageOnTicker:" & objEx.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Has the same signature as SetTextToTicker, so BeginInvoke can call that method again on the
    ''' UI thread.
    ''' </summary>
    Private Delegate Sub SetTextToTickerdl(ByVal lobjsbpanel As ToolStripStatusLabel, ByVal pstrMessage As String, ByVal pstrColor As String)
    Private Sub SetTextToTicker(ByVal lobjsbpanel As ToolStripStatusLabel, ByVal pstrMessage As String, ByVal pstrColor As String)
        If mobjSbar.InvokeRequired Then
            Dim setTextDel As New SetTextToTickerdl(AddressOf SetTextToTicker)
            ' BeginInvoke queues the call and returns at once, so the label can appear after
            ' SetMessageOnTicker has returned.
            mobjSbar.BeginInvoke(setTextDel, lobjsbpanel, pstrMessage, pstrColor)
        Else
            lobjsbpanel.Text = pstrMessage
            If Not String.IsNullOrEmpty(pstrColor) Then
                ' The colour string is a signed ARGB integer in decimal, as TradeTickerSettings
                ' stores it. A non-numeric string makes CInt throw.
                lobjsbpanel.ForeColor = System.Drawing.Color.FromArgb(CInt(pstrColor))
            End If

            ' With five or more items the oldest is removed before the new one is added. For
            ' example, five labels become four and then five again, so once the strip has grown
            ' past four items its count stops growing.
            If (Me.mobjSbar.Items.Count > 4) Then
                Me.mobjSbar.Items.RemoveAt(0)
                Me.mobjSbar.Items.Add(lobjsbpanel)
            Else
                Me.mobjSbar.Items.Add(lobjsbpanel)
            End If
            Me.mobjSbar.Refresh()
        End If
    End Sub

    Public Sub DrawMessagesOnSbPanel(ByVal sender As Object, ByVal sbdevent As StatusStrip)
    End Sub

End Class
