''' <summary>
''' Keeps one shared BusinessLogic that holds login, EMS, connection and script details, and
''' GetInstance creates it on the first call under a lock.
''' </summary>
<Serializable()> _
  Public Class BusinessLogic

#Region "members"
    Private Shared mobjBusinessLogic As BusinessLogic
#End Region

#Region "properties"

    Public Property LoginDetails As UtilitiesHelper.UtilityLoginDetails
    Public Property EMS As UtilitiesHelper.UtilityEMS
    Public Property ConnectionParameters As UtilitiesHelper.UtilityConnParameters
    Public Property ScriptDetails As UtilitiesHelper.UtilityScript

#End Region


#Region "methods"

    ''' <summary>
    ''' Private, so GetInstance is the only way to get an instance.
    ''' </summary>
    Private Sub New()
    End Sub

    Private Shared mobjLockObject As New Object

    Public Shared Function GetInstance() As BusinessLogic
        If mobjBusinessLogic Is Nothing Then
            SyncLock mobjLockObject
                ' Checked again inside the lock because another thread may have created it after
                ' the outer test.
                If mobjBusinessLogic Is Nothing Then
                    mobjBusinessLogic = New BusinessLogic()
                End If
            End SyncLock
        End If
        Return mobjBusinessLogic
    End Function
#End Region

End Class
