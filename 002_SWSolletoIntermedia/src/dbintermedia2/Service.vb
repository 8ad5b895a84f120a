' Acts as a SOAP client for a remote web service that exposes ten operations on orders, topics,
' clients, grids and program queries. Each operation comes in three forms. A blocking call sends
' the arguments through Invoke and casts the first returned value. Two async overloads lazily
' create that operation's callback field and start InvokeAsync. A private handler turns the base
' completion arguments into the operation's own event arguments and raises its event. The shadowed
' Url and UseDefaultCredentials properties share one flag, so that leaving a localhost URL drops
' only default credentials that the constructor enabled by itself.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dbintermedia2
    
    ''' <summary>
    ''' The binding name and namespace in these attributes, together with each method's SOAP action
    ''' attribute, make up the wrapped, literal message layout the server is expected to match;
    ''' changing them changes the requests on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one callback field, paired only with its own On...OperationCompleted
        ''' handler. The field stays Nothing until that operation's first async call, then is reused
        ''' by every later call.
        ''' </summary>
        Private PublicarOrdenesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaProgramasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PublicarTemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEstadoOrdenesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambiarEstadoOrdenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEstadoTemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambiarEstadoTemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistrarClientesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEstadoParrillasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambiarEstadoParrillaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched default credentials on by itself for a local
        ''' URL. Any assignment through the UseDefaultCredentials property sets it to true, and the
        ''' Url setter reads it to decide whether it may switch those credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor has to run before the URL and credential properties below are
            ' touched.
            MyBase.New
            ' This goes through the shadowed Url setter in this class. That setter only changes
            ' credentials when the previous URL was local, so a first assignment from settings
            ' just stores the value.
            Me.Url = My.MySettings.Default.SWSolletoIntermedia_dbintermedia_Service
            ' For example, a URL with host localhost and port 8080 passes the test, while the same
            ' host on the default HTTP port 80 does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment runs the shadowed setter, which sets the flag to true, so the
                ' next line must come after it to mark the credentials as chosen automatically
                ' rather than by a caller.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local URL the flag is set to true, so later URL changes never touch
                ' the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base property so that changing the endpoint can also undo automatically
        ''' enabled default credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Three conditions must all hold: the old URL is local, default credentials were
                ' only enabled automatically, and the new URL is not local. For example, moving
                ' from localhost port 8080 to a remote host turns them off, while moving between
                ' two remote hosts changes nothing. The old URL is read here, before it is
                ' overwritten below.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, not the shadowed one, so the flag
                    ' stays false and a later return to a local URL is still treated as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check compares the old
                ' URL with the new one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller's assignment is recorded as an explicit
        ''' choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once this is true, the Url setter leaves the caller's credential choice alone,
                ' whatever the URLs are.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event PublicarOrdenesCompleted As PublicarOrdenesCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaProgramasCompleted As ConsultaProgramasCompletedEventHandler
        
        '''<remarks/>
        Public Event PublicarTemasCompleted As PublicarTemasCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarEstadoOrdenesCompleted As ConsultarEstadoOrdenesCompletedEventHandler
        
        '''<remarks/>
        Public Event CambiarEstadoOrdenCompleted As CambiarEstadoOrdenCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarEstadoTemasCompleted As ConsultarEstadoTemasCompletedEventHandler
        
        '''<remarks/>
        Public Event CambiarEstadoTemasCompleted As CambiarEstadoTemasCompletedEventHandler
        
        '''<remarks/>
        Public Event RegistrarClientesCompleted As RegistrarClientesCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarEstadoParrillasCompleted As ConsultarEstadoParrillasCompletedEventHandler
        
        '''<remarks/>
        Public Event CambiarEstadoParrillaCompleted As CambiarEstadoParrillaCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PublicarOrdenes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PublicarOrdenes(ByVal orden As orden) As Resultado
            ' Invoke blocks until the response arrives, serializing the array items as the wrapped
            ' request's parameters. A SOAP fault or transport error surfaces as an exception here
            ' instead of a return value.
            Dim results() As Object = Me.Invoke("PublicarOrdenes", New Object() {orden})
            ' Element 0 holds the response's return value, and CType converts it to the declared
            ' result type.
            Return CType(results(0),Resultado)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PublicarOrdenesAsync(ByVal orden As orden)
            ' Passes Nothing as userState, so this call carries no token that CancelAsync or the
            ' completed event could use to tell it apart from other pending calls.
            Me.PublicarOrdenesAsync(orden, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PublicarOrdenesAsync(ByVal orden As orden, ByVal userState As Object)
            ' The delegate is created once and kept in the field, so repeated async calls reuse
            ' the same callback.
            If (Me.PublicarOrdenesOperationCompleted Is Nothing) Then
                Me.PublicarOrdenesOperationCompleted = AddressOf Me.OnPublicarOrdenesOperationCompleted
            End If
            ' Returns at once. When the exchange finishes, fails or is cancelled, the base class
            ' calls the stored callback with an InvokeCompletedEventArgs that carries the given
            ' userState.
            Me.InvokeAsync("PublicarOrdenes", New Object() {orden}, Me.PublicarOrdenesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion handler for the asynchronous PublicarOrdenes call, reached only through
        ''' the callback field set above.
        ''' </summary>
        Private Sub OnPublicarOrdenesOperationCompleted(ByVal arg As Object)
            ' PublicarOrdenesCompletedEvent is the backing field Visual Basic creates for the
            ' event; when nobody has subscribed, the wrapping below is skipped entirely.
            If (Not (Me.PublicarOrdenesCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class always passing InvokeCompletedEventArgs to the
                ' callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array, error, cancellation state and userState are handed over
                ' unchanged, so a failed or cancelled call still raises the event, with Error or
                ' Cancelled set, rather than throwing here.
                RaiseEvent PublicarOrdenesCompleted(Me, New PublicarOrdenesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultaProgramas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaProgramas(ByVal compania As Integer) As System.Data.DataSet
            ' The integer company value is sent as the only parameter, and the reply is
            ' deserialized into a DataSet rather than one of the custom result types.
            Dim results() As Object = Me.Invoke("ConsultaProgramas", New Object() {compania})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaProgramasAsync(ByVal compania As Integer)
            Me.ConsultaProgramasAsync(compania, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaProgramasAsync(ByVal compania As Integer, ByVal userState As Object)
            If (Me.ConsultaProgramasOperationCompleted Is Nothing) Then
                Me.ConsultaProgramasOperationCompleted = AddressOf Me.OnConsultaProgramasOperationCompleted
            End If
            ' Same pattern as the other async starters, with the integer boxed into the argument
            ' array.
            Me.InvokeAsync("ConsultaProgramas", New Object() {compania}, Me.ConsultaProgramasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaProgramasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaProgramasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get a ConsultaProgramasCompletedEventArgs built from the raw
                ' results, so they see the DataSet only through that type.
                RaiseEvent ConsultaProgramasCompleted(Me, New ConsultaProgramasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PublicarTemas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PublicarTemas(ByVal tema As Tema) As Resultado
            ' Sends one Tema object and expects the same Resultado type that the order, client and
            ' state-change operations return.
            Dim results() As Object = Me.Invoke("PublicarTemas", New Object() {tema})
            Return CType(results(0),Resultado)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PublicarTemasAsync(ByVal tema As Tema)
            Me.PublicarTemasAsync(tema, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PublicarTemasAsync(ByVal tema As Tema, ByVal userState As Object)
            If (Me.PublicarTemasOperationCompleted Is Nothing) Then
                Me.PublicarTemasOperationCompleted = AddressOf Me.OnPublicarTemasOperationCompleted
            End If
            Me.InvokeAsync("PublicarTemas", New Object() {tema}, Me.PublicarTemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnPublicarTemasOperationCompleted(ByVal arg As Object)
            If (Not (Me.PublicarTemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PublicarTemasCompleted(Me, New PublicarTemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultarEstadoOrdenes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEstadoOrdenes(ByVal consulta As Consulta) As Respuesta_Orden
            ' ConsultarEstadoOrdenes, ConsultarEstadoTemas and ConsultarEstadoParrillas all take
            ' the same Consulta type but each returns its own response type, so the cast must
            ' match the operation being called.
            Dim results() As Object = Me.Invoke("ConsultarEstadoOrdenes", New Object() {consulta})
            Return CType(results(0),Respuesta_Orden)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarEstadoOrdenesAsync(ByVal consulta As Consulta)
            Me.ConsultarEstadoOrdenesAsync(consulta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarEstadoOrdenesAsync(ByVal consulta As Consulta, ByVal userState As Object)
            If (Me.ConsultarEstadoOrdenesOperationCompleted Is Nothing) Then
                Me.ConsultarEstadoOrdenesOperationCompleted = AddressOf Me.OnConsultarEstadoOrdenesOperationCompleted
            End If
            ' The operation name string must equal the method name carrying the SOAP attribute,
            ' because the base class looks up the message layout by that name.
            Me.InvokeAsync("ConsultarEstadoOrdenes", New Object() {consulta}, Me.ConsultarEstadoOrdenesOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEstadoOrdenesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarEstadoOrdenesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarEstadoOrdenesCompleted(Me, New ConsultarEstadoOrdenesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CambiarEstadoOrden", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambiarEstadoOrden(ByVal ORDEN As orden) As Resultado
            ' Sends an orden object under the parameter name ORDEN; with the wrapped style that
            ' name becomes the request element, so renaming it changes what the server receives.
            Dim results() As Object = Me.Invoke("CambiarEstadoOrden", New Object() {ORDEN})
            Return CType(results(0),Resultado)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CambiarEstadoOrdenAsync(ByVal ORDEN As orden)
            Me.CambiarEstadoOrdenAsync(ORDEN, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambiarEstadoOrdenAsync(ByVal ORDEN As orden, ByVal userState As Object)
            If (Me.CambiarEstadoOrdenOperationCompleted Is Nothing) Then
                Me.CambiarEstadoOrdenOperationCompleted = AddressOf Me.OnCambiarEstadoOrdenOperationCompleted
            End If
            ' The same orden type is used by PublicarOrdenes, but the operation name routes it to
            ' a different server method.
            Me.InvokeAsync("CambiarEstadoOrden", New Object() {ORDEN}, Me.CambiarEstadoOrdenOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambiarEstadoOrdenOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambiarEstadoOrdenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CambiarEstadoOrdenCompleted(Me, New CambiarEstadoOrdenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultarEstadoTemas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEstadoTemas(ByVal consulta As Consulta) As Respuesta_tema
            ' The reply is cast to Respuesta_tema, which differs in casing from the
            ' Respuesta_Orden and Respuesta_Parrilla types used by the sibling queries.
            Dim results() As Object = Me.Invoke("ConsultarEstadoTemas", New Object() {consulta})
            Return CType(results(0),Respuesta_tema)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarEstadoTemasAsync(ByVal consulta As Consulta)
            Me.ConsultarEstadoTemasAsync(consulta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarEstadoTemasAsync(ByVal consulta As Consulta, ByVal userState As Object)
            If (Me.ConsultarEstadoTemasOperationCompleted Is Nothing) Then
                Me.ConsultarEstadoTemasOperationCompleted = AddressOf Me.OnConsultarEstadoTemasOperationCompleted
            End If
            Me.InvokeAsync("ConsultarEstadoTemas", New Object() {consulta}, Me.ConsultarEstadoTemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEstadoTemasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarEstadoTemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarEstadoTemasCompleted(Me, New ConsultarEstadoTemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CambiarEstadoTemas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambiarEstadoTemas(ByVal TEMA As Tema) As Resultado
            ' The TEMA parameter name becomes the wrapped request element, as with
            ' CambiarEstadoOrden.
            Dim results() As Object = Me.Invoke("CambiarEstadoTemas", New Object() {TEMA})
            Return CType(results(0),Resultado)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CambiarEstadoTemasAsync(ByVal TEMA As Tema)
            Me.CambiarEstadoTemasAsync(TEMA, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambiarEstadoTemasAsync(ByVal TEMA As Tema, ByVal userState As Object)
            If (Me.CambiarEstadoTemasOperationCompleted Is Nothing) Then
                Me.CambiarEstadoTemasOperationCompleted = AddressOf Me.OnCambiarEstadoTemasOperationCompleted
            End If
            Me.InvokeAsync("CambiarEstadoTemas", New Object() {TEMA}, Me.CambiarEstadoTemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambiarEstadoTemasOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambiarEstadoTemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CambiarEstadoTemasCompleted(Me, New CambiarEstadoTemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegistrarClientes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistrarClientes(ByVal cliente As cliente) As Resultado
            ' Sends one cliente object and returns the server's Resultado.
            Dim results() As Object = Me.Invoke("RegistrarClientes", New Object() {cliente})
            Return CType(results(0),Resultado)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegistrarClientesAsync(ByVal cliente As cliente)
            Me.RegistrarClientesAsync(cliente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegistrarClientesAsync(ByVal cliente As cliente, ByVal userState As Object)
            If (Me.RegistrarClientesOperationCompleted Is Nothing) Then
                Me.RegistrarClientesOperationCompleted = AddressOf Me.OnRegistrarClientesOperationCompleted
            End If
            ' Starts the client registration without blocking, with completion reported through
            ' RegistrarClientesCompleted.
            Me.InvokeAsync("RegistrarClientes", New Object() {cliente}, Me.RegistrarClientesOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistrarClientesOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistrarClientesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistrarClientesCompleted(Me, New RegistrarClientesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultarEstadoParrillas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEstadoParrillas(ByVal consulta As Consulta) As Respuesta_Parrilla
            ' Uses the same Consulta input as the other status queries, but its result is cast to
            ' Respuesta_Parrilla.
            Dim results() As Object = Me.Invoke("ConsultarEstadoParrillas", New Object() {consulta})
            Return CType(results(0),Respuesta_Parrilla)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarEstadoParrillasAsync(ByVal consulta As Consulta)
            Me.ConsultarEstadoParrillasAsync(consulta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarEstadoParrillasAsync(ByVal consulta As Consulta, ByVal userState As Object)
            If (Me.ConsultarEstadoParrillasOperationCompleted Is Nothing) Then
                Me.ConsultarEstadoParrillasOperationCompleted = AddressOf Me.OnConsultarEstadoParrillasOperationCompleted
            End If
            Me.InvokeAsync("ConsultarEstadoParrillas", New Object() {consulta}, Me.ConsultarEstadoParrillasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEstadoParrillasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarEstadoParrillasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarEstadoParrillasCompleted(Me, New ConsultarEstadoParrillasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CambiarEstadoParrilla", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambiarEstadoParrilla(ByVal PARR As PARRILLA, ByVal consul As Consulta) As Resultado
            ' This is the only operation with two parameters. The array order, PARR then consul,
            ' must match the order of the method's parameters, since the base class serializes
            ' them by position.
            Dim results() As Object = Me.Invoke("CambiarEstadoParrilla", New Object() {PARR, consul})
            Return CType(results(0),Resultado)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CambiarEstadoParrillaAsync(ByVal PARR As PARRILLA, ByVal consul As Consulta)
            ' Both arguments are forwarded in the same order, with Nothing as userState.
            Me.CambiarEstadoParrillaAsync(PARR, consul, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambiarEstadoParrillaAsync(ByVal PARR As PARRILLA, ByVal consul As Consulta, ByVal userState As Object)
            If (Me.CambiarEstadoParrillaOperationCompleted Is Nothing) Then
                Me.CambiarEstadoParrillaOperationCompleted = AddressOf Me.OnCambiarEstadoParrillaOperationCompleted
            End If
            ' The two-item argument array follows the same order as in the blocking call.
            Me.InvokeAsync("CambiarEstadoParrilla", New Object() {PARR, consul}, Me.CambiarEstadoParrillaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambiarEstadoParrillaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambiarEstadoParrillaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other handlers, the arguments wrap the whole results array, and
                ' subscribers see only the event arguments type.
                RaiseEvent CambiarEstadoParrillaCompleted(Me, New CambiarEstadoParrillaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending async call started with this same userState; its completed event
            ' is still raised, with Cancelled set. Calls started without a userState pass Nothing
            ' here.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing or empty URL returns false before a Uri is built, so an unset URL never
            ' counts as local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string makes the Uri constructor throw, and that exception
            ' reaches whichever caller passed the URL: the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' When the URL gives no explicit port, Port holds the scheme's default, such as 80 for
            ' http, so a plain localhost URL falls below the 1024 limit.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
