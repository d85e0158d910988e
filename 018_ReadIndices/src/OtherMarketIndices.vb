''' <summary>
''' Fetches Asian or US market index data from the web service on a background thread and passes the
''' result to subscribers on the parent form's UI thread. FetchIndices stops any previous worker,
''' picks the operation from MktName and starts a thread. That thread calls the service
''' synchronously, converts the reply to a string and marshals UpdateIndices through the form's
''' BeginInvoke, which raises IndicesEvent. SetParentForm must be assigned before FetchIndices, and
''' CloseThread stops a running worker.
''' </summary>
Public Class OtherMarketIndices
    
    Public Delegate Sub IndicesFound(ByVal pstrIndices As String)
    Private mMktName As String
    Private mIndicesThread As Threading.Thread
    Private mobjForeinExhReaderWS As New ForeinExhReaderWS.Service
    Private mparentForm As System.Windows.Forms.Form
    Private IAsyncResult As IAsyncResult
    ''' <summary>
    ''' Bound once at construction; passing it to the form's BeginInvoke makes UpdateIndices run on
    ''' the form's thread.
    ''' </summary>
    Private mobjdel As New IndicesFound(AddressOf UpdateIndices)
    Public Property MktName() As String

        Get
            Return mMktName
        End Get
        Set(ByVal value As String)
            mMktName = value
        End Set
    End Property

    Public Property SetParentForm() As System.Windows.Forms.Form

        Get
            Return mparentForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            mparentForm = value
        End Set
    End Property
    Public Sub FetchIndices()

        If Not mIndicesThread Is Nothing Then
            mIndicesThread.Abort()
            mIndicesThread = Nothing
        End If
        ' Case and surrounding spaces are ignored, so " asian " selects the Asian operation; any
        ' other value, including Nothing, selects US.
        If Trim(UCase(mMktName)) = "ASIAN" Then
            mIndicesThread = New System.Threading.Thread(AddressOf ShowAsianMarketsIndices)
        Else
            mIndicesThread = New System.Threading.Thread(AddressOf ShowUSMarketsIndices)
        End If
        mIndicesThread.Start()
    End Sub

    Public Event IndicesEvent As IndicesFound


    Private Sub UpdateIndices(ByVal pstrIndices As String)

        RaiseEvent IndicesEvent(pstrIndices)
    End Sub
    Private Sub ShowAsianMarketsIndices()

        Try

            IAsyncResult = mparentForm.BeginInvoke(mobjdel, Convert.ToString(mobjForeinExhReaderWS.ReadAsianIndices()))

            ' Polls every 5 ms until the UI thread has run UpdateIndices; EndInvoke then surfaces
            ' any exception thrown by an event handler.
            While Not IAsyncResult.IsCompleted

                System.Threading.Thread.Sleep(5)
            End While
            mparentForm.EndInvoke(IAsyncResult)

        Catch ex As Exception
            ' Aborts from FetchIndices or CloseThread end up here and are not logged.
            If Not TypeOf ex Is System.Threading.ThreadAbortException Then
                System.Diagnostics.Trace.TraceError("Asian indices fetch failed: " & ex.ToString())
            End If
        End Try

    End Sub
    Private Sub ShowUSMarketsIndices()

        Try


            IAsyncResult = mparentForm.BeginInvoke(mobjdel, Convert.ToString(mobjForeinExhReaderWS.ReadUSIndices()))

            While Not IAsyncResult.IsCompleted

                System.Threading.Thread.Sleep(5)
            End While
            mparentForm.EndInvoke(IAsyncResult)

        Catch ex As Exception
            If Not TypeOf ex Is System.Threading.ThreadAbortException Then
                System.Diagnostics.Trace.TraceError("US indices fetch failed: " & ex.ToString())
            End If
        End Try

    End Sub
    Public Sub CloseThread()
        If Not mIndicesThread Is Nothing Then
            mIndicesThread.Abort()
            mIndicesThread = Nothing
        End If
    End Sub
End Class
