Option Strict Off
Option Explicit On


Namespace GartebexCodigos
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GartebexCodigosSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GartebexCodigos
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' SOAP client. Each operation has a blocking call, two async overloads, a private
        ''' completion callback and a public Completed event. Each callback delegate is created on
        ''' the first async call and reused after that.
        ''' </summary>
        Private ListarPeriodosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for TablasCodigosAsync. It stays Nothing until that operation's
        ''' first async call and is then reused, like the ListarPeriodos field above.
        ''' </summary>
        Private TablasCodigosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Reused completion callback for ListarCriteriosDropsAsync, created on that operation's
        ''' first async call.
        ''' </summary>
        Private ListarCriteriosDropsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Reused completion callback for ListarOperadoresDropsAsync, created on that operation's
        ''' first async call.
        ''' </summary>
        Private ListarOperadoresDropsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials are the automatic choice made for a local URL. It
        ''' becomes True when the constructor finds a non-local URL or when a caller sets
        ''' UseDefaultCredentials. The Url setter reads it to decide whether it may clear the
        ''' credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The URL comes from application settings. For a local service, default credentials are
        ''' switched on but flagged as not explicit, so the Url setter may switch them off again.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The assignment goes through the shadowed Url setter. MyBase.Url is still unset at
            ' this point, so the setter's check of the old URL returns False and the credentials
            ' are left alone.
            Me.Url = My.MySettings.Default.BrareTix_GartebexCodigos_GartebexCodigos
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which marks the choice as explicit. The
                ' next line must follow it to undo that mark; otherwise a later move to a remote
                ' URL would keep the credentials switched on.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting URL the flag is set at once, so later Url changes on
                ' this instance never clear credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' It uses Shadows, not Overrides, so this logic runs only when the property is reached
        ''' through a GartebexCodigos reference. Code that holds the object as its base type writes
        ''' MyBase.Url directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Checks the old MyBase.Url before assigning. Credentials are cleared only when
                ' they were switched on automatically and the URL moves from a local service to a
                ' non-local one. An explicit UseDefaultCredentials choice is never overridden
                ' here.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed like Url, so only writes made through this type set the explicit flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From now on, Url changes no longer touch the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers get every outcome of a ListarPeriodosAsync call. A failure or cancellation
        ''' arrives in e.Error or e.Cancelled instead of being thrown to the caller of the Async
        ''' method.
        ''' </summary>
        Public Event ListarPeriodosCompleted As ListarPeriodosCompletedEventHandler
        
        ''' <summary>
        ''' Carries the outcome of TablasCodigosAsync calls, and is raised only from
        ''' OnTablasCodigosOperationCompleted.
        ''' </summary>
        Public Event TablasCodigosCompleted As TablasCodigosCompletedEventHandler
        
        ''' <summary>
        ''' Carries the outcome of ListarCriteriosDropsAsync calls.
        ''' </summary>
        Public Event ListarCriteriosDropsCompleted As ListarCriteriosDropsCompletedEventHandler
        
        ''' <summary>
        ''' Carries the outcome of ListarOperadoresDropsAsync calls.
        ''' </summary>
        Public Event ListarOperadoresDropsCompleted As ListarOperadoresDropsCompletedEventHandler
        
        ''' <summary>
        ''' The action and the namespaces must match the service description. With wrapped literal
        ''' style, the arguments travel inside an element named after the operation, using the
        ''' parameter names StrKeyConn and StrXMLDatos.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ListarPeriodos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListarPeriodos(ByVal StrKeyConn As String, ByVal StrXMLDatos As String) As System.Data.DataSet
            ' Blocks until the reply arrives. A server fault is thrown here as a SoapException.
            ' results(0) is the reply deserialized as a DataSet.
            Dim results() As Object = Me.Invoke("ListarPeriodos", New Object() {StrKeyConn, StrXMLDatos})
            ' A reply with no DataSet gives Nothing in results(0), and Nothing is returned. A
            ' value of another type would make CType throw InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as the user state, so this call has no token of its own to hand to
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub ListarPeriodosAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String)
            Me.ListarPeriodosAsync(StrKeyConn, StrXMLDatos, Nothing)
        End Sub
        
        Public Overloads Sub ListarPeriodosAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String, ByVal userState As Object)
            ' The check creates the delegate only once per instance. Every later
            ' ListarPeriodosAsync call passes the same callback to InvokeAsync.
            If (Me.ListarPeriodosOperationCompleted Is Nothing) Then
                Me.ListarPeriodosOperationCompleted = AddressOf Me.OnListarPeriodosOperationCompleted
            End If
            ' The event is raised through the synchronization context captured here, so a Windows
            ' Forms caller gets it on the UI thread. Pass the same userState to CancelAsync to
            ' cancel this call.
            Me.InvokeAsync("ListarPeriodos", New Object() {StrKeyConn, StrXMLDatos}, Me.ListarPeriodosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this when the request ends. arg is the InvokeCompletedEventArgs built
        ''' by the base class, holding the reply array, any error, the cancel flag and the caller's
        ''' userState.
        ''' </summary>
        Private Sub OnListarPeriodosOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the result and any error are dropped silently.
            If (Not (Me.ListarPeriodosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on. The typed arguments' Result property later
                ' reads element 0.
                RaiseEvent ListarPeriodosCompleted(Me, New ListarPeriodosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TablasCodigos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TablasCodigos(ByVal StrKeyConn As String, ByVal StrXMLDatos As String) As System.Data.DataSet
            ' Same path as ListarPeriodos: blocking, with a server fault or a transport failure
            ' thrown to the caller.
            Dim results() As Object = Me.Invoke("TablasCodigos", New Object() {StrKeyConn, StrXMLDatos})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub TablasCodigosAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String)
            ' Nothing becomes the user state seen by TablasCodigosCompleted handlers.
            Me.TablasCodigosAsync(StrKeyConn, StrXMLDatos, Nothing)
        End Sub
        
        Public Overloads Sub TablasCodigosAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String, ByVal userState As Object)
            ' Lazy, one-time creation of the callback shared by all TablasCodigosAsync calls.
            If (Me.TablasCodigosOperationCompleted Is Nothing) Then
                Me.TablasCodigosOperationCompleted = AddressOf Me.OnTablasCodigosOperationCompleted
            End If
            Me.InvokeAsync("TablasCodigos", New Object() {StrKeyConn, StrXMLDatos}, Me.TablasCodigosOperationCompleted, userState)
        End Sub
        
        Private Sub OnTablasCodigosOperationCompleted(ByVal arg As Object)
            ' Without an attached TablasCodigosCompleted handler, the reply and any error are
            ' discarded.
            If (Not (Me.TablasCodigosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base arguments in the typed class so handlers read e.Result as a
                ' DataSet.
                RaiseEvent TablasCodigosCompleted(Me, New TablasCodigosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ListarCriteriosDrops", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListarCriteriosDrops(ByVal StrKeyConn As String, ByVal StrXMLDatos As String) As System.Data.DataSet
            ' Sends the two strings in the wrapped ListarCriteriosDrops element and blocks for the
            ' reply.
            Dim results() As Object = Me.Invoke("ListarCriteriosDrops", New Object() {StrKeyConn, StrXMLDatos})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ListarCriteriosDropsAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String)
            ' Forwards with Nothing as the user state.
            Me.ListarCriteriosDropsAsync(StrKeyConn, StrXMLDatos, Nothing)
        End Sub
        
        Public Overloads Sub ListarCriteriosDropsAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String, ByVal userState As Object)
            If (Me.ListarCriteriosDropsOperationCompleted Is Nothing) Then
                ' Created once and kept in the field declared above for this operation.
                Me.ListarCriteriosDropsOperationCompleted = AddressOf Me.OnListarCriteriosDropsOperationCompleted
            End If
            Me.InvokeAsync("ListarCriteriosDrops", New Object() {StrKeyConn, StrXMLDatos}, Me.ListarCriteriosDropsOperationCompleted, userState)
        End Sub
        
        Private Sub OnListarCriteriosDropsOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler, and then the outcome is dropped.
            If (Not (Me.ListarCriteriosDropsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the reply array, error, cancel flag and userState through unchanged.
                RaiseEvent ListarCriteriosDropsCompleted(Me, New ListarCriteriosDropsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ListarOperadoresDrops", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListarOperadoresDrops(ByVal StrKeyConn As String, ByVal StrXMLDatos As String) As System.Data.DataSet
            ' Blocking call for ListarOperadoresDrops. Exceptions propagate, and results(0) holds
            ' the deserialized DataSet.
            Dim results() As Object = Me.Invoke("ListarOperadoresDrops", New Object() {StrKeyConn, StrXMLDatos})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ListarOperadoresDropsAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String)
            ' Forwards with Nothing as the user state.
            Me.ListarOperadoresDropsAsync(StrKeyConn, StrXMLDatos, Nothing)
        End Sub
        
        Public Overloads Sub ListarOperadoresDropsAsync(ByVal StrKeyConn As String, ByVal StrXMLDatos As String, ByVal userState As Object)
            If (Me.ListarOperadoresDropsOperationCompleted Is Nothing) Then
                ' Created on the first call only and reused afterwards.
                Me.ListarOperadoresDropsOperationCompleted = AddressOf Me.OnListarOperadoresDropsOperationCompleted
            End If
            Me.InvokeAsync("ListarOperadoresDrops", New Object() {StrKeyConn, StrXMLDatos}, Me.ListarOperadoresDropsOperationCompleted, userState)
        End Sub
        
        Private Sub OnListarOperadoresDropsOperationCompleted(ByVal arg As Object)
            ' Raises the event only when at least one handler is attached.
            If (Not (Me.ListarOperadoresDropsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check e.Error before reading e.Result, which throws when the call
                ' failed.
                RaiseEvent ListarOperadoresDropsCompleted(Me, New ListarOperadoresDropsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is protected, and this public Shadows member exposes it. Pass the
        ''' userState given to an Async overload to cancel that pending call.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine. Both the constructor and the
        ''' Url setter use it to switch default credentials on or off automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or empty counts as not local, which also guards the Uri constructor below.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed address.
            ' Any URL that gets past the check above must therefore be absolute.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Handler for ListarPeriodosCompleted; e.Result holds the returned DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ListarPeriodosCompletedEventHandler(ByVal sender As Object, ByVal e As ListarPeriodosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ListarPeriodosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply array taken from InvokeCompletedEventArgs.Results; element 0 is the
        ''' operation's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the client in this assembly creates these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, and read only by Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws if the call failed or was cancelled. Check e.Error or e.Cancelled first
                ' when an exception is not wanted, since results may be empty in those cases.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call; a reply element of Nothing yields Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for TablasCodigosCompleted. The sender is the client that started the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub TablasCodigosCompletedEventHandler(ByVal sender As Object, ByVal e As TablasCodigosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TablasCodigosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for a TablasCodigos call; index 0 is the returned DataSet.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as OnTablasCodigosOperationCompleted, builds
        ''' these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The base constructor has already stored the error, cancel flag and userState that
            ' RaiseExceptionIfNecessary inspects.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws if the call failed or was cancelled, before results(0) is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for ListarCriteriosDropsCompleted, whose e.Result is the returned DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ListarCriteriosDropsCompletedEventHandler(ByVal sender As Object, ByVal e As ListarCriteriosDropsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ListarCriteriosDropsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array from the completed ListarCriteriosDrops call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept for Result, which reads only index 0.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws if the call failed or was cancelled, before results(0) is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for ListarOperadoresDropsCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ListarOperadoresDropsCompletedEventHandler(ByVal sender As Object, ByVal e As ListarOperadoresDropsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ListarOperadoresDropsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array from the completed ListarOperadoresDrops call; index 0 holds the DataSet.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored without checks; Result guards access through RaiseExceptionIfNecessary.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws if the call failed or was cancelled, before results(0) is read.
                Me.RaiseExceptionIfNecessary
                ' Same cast as the synchronous ListarOperadoresDrops, applied to the asynchronous
                ' reply.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
