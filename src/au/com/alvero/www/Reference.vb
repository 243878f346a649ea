' A SOAP client for a web service with three operations, each of which can be called in a blocking
' way or asynchronously. A blocking call passes the operation name and an argument array to the
' base Invoke and returns the first response value. An async call caches a completion delegate and
' hands it to InvokeAsync; when the call finishes, that delegate wraps the base result in a typed
' event-args object and raises the matching event. Reading Result on those args rethrows any error
' or cancellation. The shadowed Url and UseDefaultCredentials properties share a flag that decides
' whether default credentials stay on when the address changes to or from a local service.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace au.com.alvero.www
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://www.rentals.example/RentalGuy/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Left Nothing until the first HelloWorldAsync call creates it, and then reused for every
        ''' later call.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first GetSuggestAsync call and reused after that.
        ''' </summary>
        Private GetSuggestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first GetVersionAsync call and reused after that.
        ''' </summary>
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials through this class. While it is False,
        ''' the Url setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url goes through its setter. The base Url is still
            ' empty at this point, so the setter's local-service check is False and it only stores
            ' the value.
            Me.Url = My.MySettings.Default.TalroNex_au_com_alvero_www_Service1
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address, default credentials are left as they are and treated as
                ' explicitly chosen, so later Url changes never clear them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The address moves from a local service to a non-local one, and the credentials
                ' were turned on only by the constructor. For example, going from localhost on
                ' port 8080 to a remote host turns default credentials off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is set directly so that the explicit flag stays False.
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
                ' Any assignment by a caller, True or False, stops the Url setter from changing
                ' the credentials later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSuggestCompleted As GetSuggestCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.rentals.example/RentalGuy/HelloWorld", RequestNamespace:="http://www.rentals.example/RentalGuy/", ResponseNamespace:="http://www.rentals.example/RentalGuy/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is a zero-length argument array, because the operation takes no
            ' parameters. Element 0 of the result array is the response value.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' The shared delegate is passed to InvokeAsync so that completion comes back through
            ' OnHelloWorldOperationCompleted. The userState is carried through to the event args.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the backing field of the event and is Nothing when no
            ' handler is attached. In that case the result is dropped and no args object is built.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' arg is the completion object from the base InvokeAsync. Its Results, Error,
                ' Cancelled and UserState are copied into the typed args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.rentals.example/RentalGuy/GetSuggest", RequestNamespace:="http://www.rentals.example/RentalGuy/", ResponseNamespace:="http://www.rentals.example/RentalGuy/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSuggest(ByVal theSuggest As String) As Object
            ' The suggestion text is the only element of the argument array. The response is
            ' returned as an untyped Object.
            Dim results() As Object = Me.Invoke("GetSuggest", New Object() {theSuggest})
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSuggestAsync(ByVal theSuggest As String)
            Me.GetSuggestAsync(theSuggest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSuggestAsync(ByVal theSuggest As String, ByVal userState As Object)
            If (Me.GetSuggestOperationCompleted Is Nothing) Then
                Me.GetSuggestOperationCompleted = AddressOf Me.OnGetSuggestOperationCompleted
            End If
            ' Same pattern as HelloWorldAsync, with the argument array holding the suggestion
            ' text.
            Me.InvokeAsync("GetSuggest", New Object() {theSuggest}, Me.GetSuggestOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSuggestOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when GetSuggestCompleted has no handlers.
            If (Not (Me.GetSuggestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSuggestCompleted(Me, New GetSuggestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.rentals.example/RentalGuy/GetVersion", RequestNamespace:="http://www.rentals.example/RentalGuy/", ResponseNamespace:="http://www.rentals.example/RentalGuy/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion() As Object
            ' There are no arguments, and the first response value is returned untyped.
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVersionAsync()
            Me.GetVersionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVersionAsync(ByVal userState As Object)
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            ' Completion comes back through OnGetVersionOperationCompleted using the cached
            ' delegate.
            Me.InvokeAsync("GetVersion", New Object(-1) {}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The userState should be the same object passed to the matching async call. A
            ' cancelled call still raises its completed event, and its Result then throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a local service, meaning a localhost host on port 1024
        ''' or higher. Localhost on 8080 gives True. Localhost with no port uses 80 for HTTP and
        ''' gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address is treated as not local, which lets the constructor and setter
                ' run before any URL is set.
                Return false
            End If
            ' A string that is not an absolute URI makes the System.Uri constructor throw, and the
            ' exception passes out of the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw response array from the call. Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as given. It is only read through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This throws if the call failed or was cancelled, so a handler never reads
                ' results in those cases. Check Error and Cancelled first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' The first response value is converted to String. This matches the String
                ' returned by the blocking HelloWorld.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSuggestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response array for GetSuggest. Element 0 is the returned value.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The reference is kept without copying its elements.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' This throws instead of returning a value when Error is set or the call was
                ' cancelled.
                Me.RaiseExceptionIfNecessary
                ' The value is handed back untyped. Callers must cast it according to what the
                ' service returns.
                Return Me.results(0)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response array for GetVersion. Only element 0 is exposed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored as received from the completion object.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' A failed or cancelled GetVersion call surfaces here as an exception when Result
                ' is read.
                Me.RaiseExceptionIfNecessary
                ' The untyped first response value, the same value the blocking GetVersion
                ' returns.
                Return Me.results(0)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetSuggestCompletedEventHandler(ByVal sender As Object, ByVal e As GetSuggestCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927")>  _
    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)
End Namespace
