' Caches IScript objects by string key and evicts those not used for a set number of minutes. Each
' entry is wrapped in a Script holder that records when it was added or last read, and every
' access goes through one shared lock. InitializeCollection must run first: until then the
' dictionary is Nothing, so AddScript does nothing and GetScript returns Nothing. The timer it
' starts hands each tick to HandleGCInCollection on a background task, which drops the idle
' entries.
Imports System.Timers

Public Class GlobalCollection
    Private mobjScriptCollecction As Dictionary(Of String, Script)
    Private mobjTimer As Timer
    Private ReadOnly mobjCollectionLock As New Object
    Private lintClearCollectionTime As Integer = 5
    Private lintTimerTick As Integer = 5
    Public Property ClearCollectionTimeInMinute() As Integer
        Get
            Return lintClearCollectionTime
        End Get
        Set(ByVal value As Integer)
            lintClearCollectionTime = value
        End Set
    End Property
    Public Property TimerTickInMinuts() As Integer
        Get
            Return lintTimerTick
        End Get
        Set(ByVal value As Integer)
            lintTimerTick = value
        End Set
    End Property
    Public Sub InitializeCollection()
        If mobjScriptCollecction Is Nothing Then
            mobjScriptCollecction = New Dictionary(Of String, Script)
        End If
        If mobjTimer Is Nothing Then
            ' The interval is in milliseconds, so the default of 5 gives 300000 ms. It is read
            ' only here, so changing TimerTickInMinuts after initialization does not change the
            ' running timer.
            mobjTimer = New Timer(60000 * lintTimerTick)
            RemoveHandler mobjTimer.Elapsed, AddressOf GCHandledOccure
            AddHandler mobjTimer.Elapsed, AddressOf GCHandledOccure
            mobjTimer.Start()
        End If
    End Sub
    Public Sub AddScript(ByVal pstrKey As String, pobjScript As IScript)
        SyncLock mobjCollectionLock
            If mobjScriptCollecction IsNot Nothing Then
                ' A duplicate key keeps the existing entry: the new script is ignored and the
                ' stored time is not refreshed.
                If Not mobjScriptCollecction.ContainsKey(pstrKey) Then
                    Dim lobjstScript As New Script
                    lobjstScript.Script = pobjScript
                    lobjstScript.Time = DateTime.Now
                    mobjScriptCollecction.Add(pstrKey, lobjstScript)
                End If
            End If
        End SyncLock
    End Sub
    Public Function GetScript(ByVal pstrKey As String) As IScript
        SyncLock mobjCollectionLock
            If mobjScriptCollecction IsNot Nothing Then
                If mobjScriptCollecction.ContainsKey(pstrKey) Then
                    Dim lobjstScript As New Script
                    lobjstScript = mobjScriptCollecction(pstrKey)
                    ' Refreshing the time on every read makes expiry count from the last access,
                    ' not from insertion.
                    mobjScriptCollecction(pstrKey).Time = DateTime.Now
                    Return lobjstScript.Script
                End If
            End If
        End SyncLock
        Return Nothing
    End Function
    Public Sub HandleGCInCollection()
        SyncLock mobjCollectionLock
            If mobjScriptCollecction IsNot Nothing Then
                ' Expired keys are gathered first and removed afterwards, because removing from a
                ' Dictionary while enumerating it throws InvalidOperationException.
                Dim lobjExpiredKeys As New List(Of String)
                For Each lobjKeys As KeyValuePair(Of String, Script) In mobjScriptCollecction
                    Dim ldtDate As DateTime = lobjKeys.Value.Time
                    Dim lobjSpan As TimeSpan = DateTime.Now.Subtract(ldtDate)
                    ' With the default of 5 minutes, an entry stamped at 10:00 and checked at
                    ' 10:05 or later is removed. Since checks also run only every 5 minutes, an
                    ' idle entry can survive up to about 10 minutes.
                    If lobjSpan.TotalMinutes >= ClearCollectionTimeInMinute Then
                        lobjExpiredKeys.Add(lobjKeys.Key)
                    End If
                Next
                For Each lstrKey As String In lobjExpiredKeys
                    mobjScriptCollecction.Remove(lstrKey)
                Next
            End If
        End SyncLock
    End Sub
    Private Sub GCHandledOccure(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        ' The Elapsed handler only queues the cleanup, so the timer thread is not held. The lock
        ' inside HandleGCInCollection orders the cleanup with AddScript and GetScript.
        Threading.Tasks.Task.Factory.StartNew(Sub() HandleGCInCollection())
    End Sub
End Class
''' <summary>
''' Pairs a cached script with the time it was added or last read by GetScript.
''' </summary>
Public Class Script
    Private lobjScript As IScript
    Private ldtTime As DateTime
    Public Property Script() As IScript
        Get
            Return lobjScript
        End Get
        Set(ByVal value As IScript)
            lobjScript = value
        End Set
    End Property
    Public Property Time() As DateTime
        Get
            Return ldtTime
        End Get
        Set(ByVal value As DateTime)
            ldtTime = value
        End Set
    End Property
End Class
