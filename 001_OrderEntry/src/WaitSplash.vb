''' <summary>
''' The "please wait" window (PleaseWait, kept in gfrmPleaseWait) shown while long work runs, with
''' the message as its caption. Show and Close may be called from any thread; they run on the main
''' window's thread.
''' </summary>
Public NotInheritable Class WaitSplash

    Public Shared Sub Show(ByVal pstrMessage As String)
        RunOnMainThread(Sub()
                            If gfrmPleaseWait Is Nothing OrElse gfrmPleaseWait.IsDisposed Then gfrmPleaseWait = New PleaseWait
                            gfrmPleaseWait.Text = pstrMessage
                            gfrmPleaseWait.Show()
                        End Sub)
    End Sub

    Public Shared Sub Close()
        RunOnMainThread(Sub()
                            If gfrmPleaseWait IsNot Nothing Then gfrmPleaseWait.Close()
                            gfrmPleaseWait = Nothing
                        End Sub)
    End Sub

    Private Shared Sub RunOnMainThread(ByVal pobjAction As MethodInvoker)
        If gfrmMDIMain IsNot Nothing AndAlso gfrmMDIMain.IsHandleCreated AndAlso gfrmMDIMain.InvokeRequired Then
            gfrmMDIMain.BeginInvoke(pobjAction)
        Else
            pobjAction()
        End If
    End Sub
End Class
