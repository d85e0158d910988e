''' <summary>
''' Keeps running round and quantity totals, executed and pending, for one buy/sell side fixed at
''' construction, plus start and end dates that are stored without notification. Setting any of the
''' four totals stores the value and then raises the matching changed event with the side indicator
''' and the new value. The quantity setters share one lock and log handler exceptions; the rounds
''' setters do neither.
''' </summary>
Public Class CurrentSummary
    Public Event ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Event PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Event ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Event PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)

    Private mobjStartDate As Date
    Private mobjEndDate As Date

    Private mlngExecutedRounds As Long
    Private mlngPendingRounds As Long
    Private mlngExecutedQty As Long
    Private mlngPendingQty As Long
    Private mintBuySellIndicator As Short
    ''' <summary>
    ''' Taken only by the ExecutedQty and PendingQty setters, so one of those assignments and its
    ''' event finish before the other starts; getters never take it.
    ''' </summary>
    Private mobjLockObject As New Object

    Public Sub New(ByVal pintBuySellIndicator As Short)
        mintBuySellIndicator = pintBuySellIndicator
    End Sub

    Public Property StartDate() As Date
        Get
            Return mobjStartDate
        End Get
        Set(ByVal value As Date)
            mobjStartDate = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return mobjEndDate
        End Get
        Set(ByVal value As Date)
            mobjEndDate = value
        End Set
    End Property

    Public Property ExecutedRounds() As Long
        Get
            Return mlngExecutedRounds
        End Get
        Set(ByVal value As Long)
            mlngExecutedRounds = value
            ' Raised on every assignment, even when the value is unchanged; handlers run before
            ' the setter returns, and with no Try here their exceptions reach the caller.
            RaiseEvent ExecutedRoundsChanged(mintBuySellIndicator, mlngExecutedRounds)
        End Set
    End Property
    Public Property PendingRounds() As Long
        Get
            Return mlngPendingRounds
        End Get
        Set(ByVal value As Long)
            mlngPendingRounds = value
            RaiseEvent PendingRoundsChanged(mintBuySellIndicator, mlngPendingRounds)
        End Set
    End Property

    Public Property ExecutedQty() As Long
        Get
            Return mlngExecutedQty
        End Get
        Set(ByVal value As Long)
            SyncLock mobjLockObject
                Try
                    mlngExecutedQty = value
                    RaiseEvent ExecutedQtyChanged(mintBuySellIndicator, mlngExecutedQty)
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("CurrentSummary ExecutedQty " & ex.Message)

                End Try

            End SyncLock
        End Set
    End Property

    Public Property PendingQty() As Long
        Get
            Return mlngPendingQty
        End Get
        Set(ByVal value As Long)
            SyncLock mobjLockObject
                Try
                    mlngPendingQty = value
                    ' Raised while the lock is held, so a handler here finishes before another
                    ' thread can set either quantity.
                    RaiseEvent PendingQtyChanged(mintBuySellIndicator, mlngPendingQty)
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("CurrentSummary PendingQty " & ex.Message)

                End Try

            End SyncLock
        End Set
    End Property

End Class
