' Client proxy for a SOAP service with two parameterless operations, one for Asian and one for US
' index data. Each operation can be called three ways: as a blocking call, as a Begin/End pair
' around an IAsyncResult, or as an event-based Async call. The event path runs from InvokeAsync
' through a per-operation callback to a private handler. That handler wraps the base
' InvokeCompletedEventArgs in a typed args class and raises a public Completed event. The Url and
' UseDefaultCredentials properties share a flag, so that leaving a local address drops default
' credentials only when the caller never set them.
Namespace ForeinExhReaderWS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.indexfeed.example/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks handed to InvokeAsync; each is created on the first Async call for
        ''' its operation and reused by every later call.
        ''' </summary>
        Private ReadAsianIndicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadUSIndicesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor's
        ''' address is not local; while it stays false, the Url setter may switch default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url property; this address has no explicit port, so it
            ' resolves to port 80, IsLocalFileSystemWebService returns False and the Else branch
            ' marks credentials as explicitly set.
            Me.Url = "http://www.indexfeed.example/ForeinExhReaderWS/ForeignExchIndices.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when moving from a local address to a non-local one
                ' while the flag is still false, e.g. from localhost on port 8080 to a remote
                ' host; a move between two remote hosts leaves them unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Recording the assignment keeps later Url changes from overriding the caller's
                ' choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event ReadAsianIndicesCompleted As ReadAsianIndicesCompletedEventHandler
        
        Public Event ReadUSIndicesCompleted As ReadUSIndicesCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.indexfeed.example/ReadAsianIndices", RequestNamespace:="http://www.indexfeed.example/", ResponseNamespace:="http://www.indexfeed.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadAsianIndices() As Object
            ' The operation takes no arguments, so an empty array is sent; the wrapped response
            ' carries its single return value at index 0.
            Dim results() As Object = Me.Invoke("ReadAsianIndices", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        Public Function BeginReadAsianIndices(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking; callback and asyncState pass through
            ' unchanged, and the value is collected with EndReadAsianIndices.
            Return Me.BeginInvoke("ReadAsianIndices", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndReadAsianIndices(ByVal asyncResult As System.IAsyncResult) As Object
            ' Waits for the request begun by BeginReadAsianIndices and returns its single value.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub ReadAsianIndicesAsync()
            Me.ReadAsianIndicesAsync(Nothing)
        End Sub
        
        Public Overloads Sub ReadAsianIndicesAsync(ByVal userState As Object)
            If (Me.ReadAsianIndicesOperationCompleted Is Nothing) Then
                Me.ReadAsianIndicesOperationCompleted = AddressOf Me.OnReadAsianIndicesOperationCompleted
            End If
            ' The cached callback receives the completion, which the base class posts to the
            ' synchronization context captured when the call began.
            Me.InvokeAsync("ReadAsianIndices", New Object(-1) {}, Me.ReadAsianIndicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadAsianIndicesOperationCompleted(ByVal arg As Object)
            ' ReadAsianIndicesCompletedEvent is the backing delegate Visual Basic creates for the
            ' event; when nobody has subscribed, no args are built.
            If (Not (Me.ReadAsianIndicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args, whose
                ' Result property checks Error and Cancelled before returning the value.
                RaiseEvent ReadAsianIndicesCompleted(Me, New ReadAsianIndicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.indexfeed.example/ReadUSIndices", RequestNamespace:="http://www.indexfeed.example/", ResponseNamespace:="http://www.indexfeed.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadUSIndices() As Object
            ' Same request pattern as ReadAsianIndices, aimed at the ReadUSIndices operation.
            Dim results() As Object = Me.Invoke("ReadUSIndices", New Object(-1) {})
            Return CType(results(0),Object)
        End Function
        
        Public Function BeginReadUSIndices(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ReadUSIndices", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndReadUSIndices(ByVal asyncResult As System.IAsyncResult) As Object
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub ReadUSIndicesAsync()
            Me.ReadUSIndicesAsync(Nothing)
        End Sub
        
        Public Overloads Sub ReadUSIndicesAsync(ByVal userState As Object)
            ' Same lazy, reused callback as the Asian operation.
            If (Me.ReadUSIndicesOperationCompleted Is Nothing) Then
                Me.ReadUSIndicesOperationCompleted = AddressOf Me.OnReadUSIndicesOperationCompleted
            End If
            Me.InvokeAsync("ReadUSIndices", New Object(-1) {}, Me.ReadUSIndicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadUSIndicesOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached, exactly as for the Asian
            ' operation.
            If (Not (Me.ReadUSIndicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadUSIndicesCompleted(Me, New ReadUSIndicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class matches the pending event-based call by the userState that was given
            ' to its Async method.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty count as non-local and return before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws when the string is not an absolute URI.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Local means port 1024 or higher on host localhost, compared ignoring case: localhost
            ' on port 8080 gives True, localhost with no port (80) gives False, and any other host
            ' gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadAsianIndicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response array from the call; Result reads element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object
            Get
                ' Throws, wrapping the stored error, when the call failed, and also throws when it
                ' was cancelled, so the value is returned only for a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadUSIndicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response array from the US call; Result reads element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object
            Get
                ' Same failure and cancellation checks as the Asian args before element 0 is
                ' returned.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ReadAsianIndicesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadAsianIndicesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ReadUSIndicesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadUSIndicesCompletedEventArgs)
    
End Namespace
