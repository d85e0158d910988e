''' <summary>
''' Starts a named worker thread as soon as it is built and gives it a wait and notify handshake.
''' Code calls SleepThread to block until another thread calls NotifyBroadcastArrival, which sets a
''' flag and a manual reset event under the shared lock. SleepThread loops until it sees the flag,
''' resets the event after each wake, then clears the flag so the next call waits again. AbortThread
''' sets the stop flag, wakes any waiter, sleeps for a grace period, then aborts the thread and
''' drops the event.
''' </summary>
Public Class WaitThreadUntillNotification
    Private mobjLockObject As Object
    Private mobjManualResetEvent As Threading.ManualResetEvent
    ''' <summary>
    ''' Checked before each wait, so a notification that arrives before SleepThread is called is not
    ''' lost.
    ''' </summary>
    Private mblnSignaled As Boolean
    Private mblnStopThread As Boolean

    Private mstrThreaName As String

    Private mobjThread As Threading.Thread

    Public Sub New(ByVal pstrThreadName As String, ByVal pobjPriority As Threading.ThreadPriority, ByVal pobjThreadStart As Threading.ThreadStart, ByVal pobjParameter As Object)
        MyBase.New()
        mstrThreaName = pstrThreadName

        mobjLockObject = New Object
        mobjManualResetEvent = New Threading.ManualResetEvent(False)

        mobjThread = New Threading.Thread(pobjThreadStart)
        mobjThread.Priority = pobjPriority
        mobjThread.Name = pstrThreadName
        ' The thread starts before the constructor returns.
        mobjThread.Start()
    End Sub

    Public ReadOnly Property ThreadState() As Threading.ThreadState
        Get
            If mobjThread IsNot Nothing Then
                Return mobjThread.ThreadState
            Else
                ' Reported once AbortThread or the stop path of SleepThread has cleared the
                ' thread.
                Return Threading.ThreadState.Aborted
            End If
        End Get
    End Property

    Public Sub SleepThread()
        If Not mblnStopThread Then
            While Not mblnSignaled
                Try
                    If Not mobjManualResetEvent Is Nothing Then
                        mobjManualResetEvent.WaitOne()
                        ' Resetting after each wake makes the next WaitOne block; the loop then
                        ' checks the flag again.
                        mobjManualResetEvent.Reset()
                    End If
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Thread=" + Me.mstrThreaName + ". Please see why an exception is raising in Sleep Thread . Exception  = " + ex.Message)
                End Try
            End While
            SyncLock mobjLockObject
                ' Cleared under the same lock NotifyBroadcastArrival uses to set it.
                mblnSignaled = False
            End SyncLock
        Else
            Try
                SyncLock mobjLockObject
                    Try
                        If Not mobjThread Is Nothing Then
                            ' With the stop flag set, the held thread is aborted; if the caller is
                            ' that thread, it ends here.
                            mobjThread.Abort()
                        End If
                    Catch ex As Exception
                    Finally
                        mobjThread = Nothing
                    End Try
                End SyncLock
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub NotifyBroadcastArrival()
        SyncLock mobjLockObject
            mblnSignaled = True
            Try
                mobjManualResetEvent.Set()
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Thread=" + Me.mstrThreaName + ". Error in Notify Broadcast Arrival. Exception  = " + ex.Message)
            End Try
        End SyncLock
    End Sub

    Public Sub AbortThread(ByVal pintGraceFullEndTimeoutMilliSeconds As Integer)
        mblnStopThread = True
        NotifyBroadcastArrival()
        ' A zero timeout becomes 200 milliseconds.
        If pintGraceFullEndTimeoutMilliSeconds = 0 Then
            pintGraceFullEndTimeoutMilliSeconds = 200
        End If

        ' Gives the worker this long to return from SleepThread before it is aborted.
        Threading.Thread.Sleep(pintGraceFullEndTimeoutMilliSeconds)

        SyncLock mobjLockObject
            Try
                If Not mobjThread Is Nothing Then
                    mobjThread.Abort()
                End If
            Catch ex As Exception
            Finally
                mobjThread = Nothing
                ' After this, a call to NotifyBroadcastArrival fails on the missing event, and
                ' that failure is caught and logged.
                mobjManualResetEvent = Nothing
            End Try
        End SyncLock
    End Sub
End Class
