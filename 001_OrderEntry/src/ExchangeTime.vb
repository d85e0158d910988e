' Shows a running exchange clock. StartTimeDisplay records each exchange's start time in
' gExchange, keeps the latest one, seeds lblTime.Tag with it and enables ctlTimer. Each tick then
' adds one second to the Tag, shows it as long-time text and copies it into gExchange under
' "Time", the same table that holds the exchange entries. TimeString separately formats a count of
' seconds as hh:mm:ss.
Imports Infrastructure
Imports Infrastructure.Logger

Public Class ExchangeTime

    Public gStartTime As Date = New Date

    Private gExchange As New Hashtable
    Private mblnControlsAdded As Boolean
    Private IsThreadStart As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Timer Related"

    Public Sub ActivateTimer(ByVal pblnActivate As Boolean)
        Me.ctlTimer.Enabled = pblnActivate
    End Sub

    Private Sub ctlTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlTimer.Tick
        Try

            If mblnControlsAdded Then
                ' The Tag holds the clock's DateTime, and each tick advances it by exactly one
                ' second.
                Me.lblTime.Tag = DateAdd(DateInterval.Second, 1, CDate(lblTime.Tag))
                lblTime.Text = CStr(Me.lblTime.Tag.ToLongTimeString)
            End If
            '' for every tick, reassign curtime
            Me.gExchange.Item("Time") = Me.lblTime.Tag
        Catch pobjException As Exception
            WriteLog("Time zone Timer Tick" & pobjException.Message.ToString)
        End Try
    End Sub

#End Region

#Region "Time Display In Windows"

    Private Delegate Sub del_StartTimeDisplay(ByVal pExchange As String, ByVal pStartTime As DateTime)
    Public Sub StartTimeDisplay(ByVal pExchange As String, ByVal pStartTime As DateTime)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' When called off the UI thread, the method queues itself with BeginInvoke and returns at
        ' once, without waiting for the display to change.
        If Me.InvokeRequired Then
            Dim del As New del_StartTimeDisplay(AddressOf StartTimeDisplay)
            Me.BeginInvoke(del, New Object() {pExchange, pStartTime})
        Else
            Me.gStartTime = pStartTime
            Dim lblPanel As New Panel
            If Me.gExchange.ContainsKey(pExchange) = False Then
                Me.gExchange.Add(pExchange, pStartTime)
                Me.lblTime.Tag = pStartTime
            Else
                ' For a known exchange, only a later start time moves the clock; an earlier one
                ' leaves the display alone, though gStartTime was already overwritten above.
                If CDate(Me.gExchange.Item(pExchange)) < pStartTime Then
                    Me.gExchange.Item(pExchange) = pStartTime
                    Me.lblTime.Tag = Me.gExchange.Item(pExchange)
                End If
            End If

            mblnControlsAdded = True
            ActivateTimer(True)
        End If
    End Sub

    Public Function TimeString(ByVal Seconds As Long, Optional ByVal Verbose As Boolean = False) As String
        Dim Hours, Minutes As Long

        Dim ts As Long = Seconds
        ' For example, 3725 seconds gives Hours 1, Minutes 62 - 60 = 2 and a remainder of 5, shown
        ' as 01:02:05. The "00" format pads but does not cap, so 360000 shows 100:00:00.
        Hours = Int(ts / 3600)
        Minutes = Int(ts / 60) - (Hours * 60)
        ts = Int(ts Mod 60)
        If ts = 60 Then
            Minutes = Minutes + 1
            ts = 0
        End If
        If Minutes = 60 Then
            Minutes = 0
            Hours = Hours + 1
        End If
        Return Format(Hours, "00") + ":" + Format(Minutes, "00") + ":" + Format(ts, "00")
    End Function

#End Region

#Region " Control Level Event "

    Private Sub CtlTime_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        With Me
            ' Keeps the panel 10 pixels narrower and 20 pixels shorter than the control.
            PnlTime.Width = .Width - 10
            PnlTime.Height = .Height - 20
        End With
    End Sub

#End Region

End Class
