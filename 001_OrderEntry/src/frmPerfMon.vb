' Shows a live snapshot of how many items sit in the application's message and data queues. A
' thread-pool timer started on Load fires every 100 ms and calls StartFetchingQueue. That method
' moves onto the UI thread with Invoke and copies each queue's Count into its matching label. The
' queues belong to the main window and a global, and are only read here; closing the form disposes
' the timer to stop the polling.
Imports Infrastructure
Imports System.Threading
Imports GUI

Public Class frmPerfMon
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Created in Load and released in FormClosed; it is Nothing while the form is not polling.
    ''' </summary>
    Dim timerperf As Threading.Timer
    ''' <summary>
    ''' Parameterless signature matching StartFetchingQueue, so the method can re-invoke itself on
    ''' the UI thread.
    ''' </summary>
    Public Delegate Sub delStartFetchingQueue()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub StartFetchingQueue()
        Try
            ' The timer callback runs on a thread-pool thread, so that call is marshalled and the
            ' Else branch then runs on the UI thread, where labels may be touched; Invoke blocks
            ' the timer thread until the update finishes.
            If Me.InvokeRequired Then
                Dim d As New delStartFetchingQueue(AddressOf StartFetchingQueue)
                Me.Invoke(d, New Object() {})
            Else
                ' Each queue is checked for Nothing, so a queue not yet created leaves its label
                ' showing its last value.
                If (gfrmMDIMain.mobjAdminMessages IsNot Nothing) Then
                    lblAdminmessages.Text = gfrmMDIMain.mobjAdminMessages.Count
                End If
                If (gfrmMDIMain.mstrNetPositionInsertData IsNot Nothing) Then
                    lblNetPositionInsertData.Text = gfrmMDIMain.mstrNetPositionInsertData.Count
                End If
                If (gfrmMDIMain.mstrMTMToolbarRefreshData IsNot Nothing) Then
                    lblMTMToolbarRefreshData.Text = gfrmMDIMain.mstrMTMToolbarRefreshData.Count
                End If
                If (gobjSync_ExcelAndChartMsgQueue IsNot Nothing) Then
                    lblExcelAndChartMsgQueue.Text = gobjSync_ExcelAndChartMsgQueue.Count
                End If
                If (gfrmMDIMain.mstrNetPositionRefreshData IsNot Nothing) Then
                    lblNetPositionRefreshData.Text = gfrmMDIMain.mstrNetPositionRefreshData.Count
                End If
                If (gfrmMDIMain.mobjSync_MsgQueue IsNot Nothing) Then
                    lblMsgQueue.Text = gfrmMDIMain.mobjSync_MsgQueue.Count
                End If

                If (gfrmMDIMain.mobjSync_DirectBCastQueue IsNot Nothing) Then
                    lblDirectBCastQueue.Text = gfrmMDIMain.mobjSync_DirectBCastQueue.Count
                End If

                If (gfrmMDIMain.mstrMBPData IsNot Nothing) Then
                    lblMBPData.Text = gfrmMDIMain.mstrMBPData.Count
                End If
                If (gfrmMDIMain.mobjSync_BroadcastMsgQueue IsNot Nothing) Then
                    lblBroadcastMsgQueue.Text = gfrmMDIMain.mobjSync_BroadcastMsgQueue.Count
                End If
                If (gfrmMDIMain.mobjSync_InteractiveQueue IsNot Nothing) Then
                    lblInteractiveQueue.Text = gfrmMDIMain.mobjSync_InteractiveQueue.Count
                End If
                If (gfrmMDIMain.mstrRefreshData IsNot Nothing) Then
                    lblRefreshData.Text = gfrmMDIMain.mstrRefreshData.Count
                End If
                If (gfrmMDIMain.mstrInsertData IsNot Nothing) Then
                    lblInsertData.Text = gfrmMDIMain.mstrInsertData.Count
                End If
                If (gfrmMDIMain.mstrLTPData IsNot Nothing) Then
                    lblLTPData.Text = gfrmMDIMain.mstrLTPData.Count
                End If
                ' Any exception from this or the earlier reads is caught below and logged, and the
                ' remaining labels keep their old text until the next tick.
                lblLoggerQueue.Text = LogProcessor.GetInstance().LoggerQueueSize()

            End If
        Catch ex As Exception
            Logger.WriteLog("Queue log " + ex.Message)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub frmPerfMon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A due time of 0 makes the first refresh immediate, then one every 100 ms; VB's relaxed
        ' delegate conversion lets the parameterless method stand in for TimerCallback.
        timerperf = New Threading.Timer(New TimerCallback(AddressOf StartFetchingQueue), Nothing, 0, 100)
    End Sub

    Private Sub frmPerfMon_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The guard makes a close before Load, or a second close, do nothing.
        If timerperf IsNot Nothing Then
            timerperf.Dispose()
            timerperf = Nothing
        End If
    End Sub
End Class
