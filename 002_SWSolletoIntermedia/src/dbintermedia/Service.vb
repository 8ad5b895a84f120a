' A SOAP-over-HTTP client for one remote web service with ten operations. Each operation has a
' blocking method that passes its arguments to Invoke and casts the first returned element. It
' also has a pair of Async overloads that call InvokeAsync with a callback created on first use;
' that callback raises the operation's Completed event. The constructor reads the endpoint from
' application settings. The shadowed Url and UseDefaultCredentials properties share one flag, so
' that moving off a localhost endpoint clears default credentials only if the caller never set
' them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dbintermedia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute,  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback field in this group starts as Nothing and is filled on the first
        ''' Async call of its own operation. Later calls reuse that same delegate, so the private
        ''' handler is bound once per proxy instance.
        ''' </summary>
        Private CambiarEstadoOrdenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambiarEstadoParrillaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambiarEstadoTemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaProgramasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEstadoOrdenesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEstadoParrillasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEstadoTemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PublicarOrdenesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PublicarTemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistrarClientesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only after the constructor itself enabled default credentials for a localhost
        ''' endpoint. It is set True by the constructor for any other endpoint and by every
        ''' assignment through the UseDefaultCredentials property. The Url setter reads it to decide
        ''' whether it may turn credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from settings, and whether default credentials are used depends on
        ''' that endpoint being a localhost address on port 1024 or above.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, not straight to the base
            ' property, so the setter's credential check runs here too.
            Me.Url = My.MySettings.Default.SWSolletoIntermedia_dbintermedia_Service
            ' The property assignment on the next line sets the flag True as a side effect. The
            ' flag is then reset to False so the Url setter still treats these credentials as
            ' automatic and may drop them later.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, credentials count as explicitly chosen from the start,
                ' so no later Url change will clear UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so a change of endpoint can also undo the automatic credential
        ''' choice. The getter and the final write simply pass through to the base property.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, credentials were never set
                ' explicitly, and the new URL is not local. For example, a proxy built for
                ' localhost on port 8080 has UseDefaultCredentials True and the flag False;
                ' setting Url to a remote host turns credentials off. Setting it to localhost on
                ' port 9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly rather than the shadowed one, so the flag
                    ' stays False and a later move back to a local URL is still treated as
                    ' automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the test above, because that test needs the previous URL still
                ' in the base property.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller assignment is remembered as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set even when the value is unchanged. After this, the Url setter never clears
                ' credentials again for this instance, whatever the endpoints are.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from the matching private callback when an InvokeAsync
        ''' call finishes, whether it succeeded, failed or was cancelled. Handlers attached after
        ''' the call finishes do not see its result.
        ''' </summary>
        Public Event CambiarEstadoOrdenCompleted As CambiarEstadoOrdenCompletedEventHandler
        
        Public Event CambiarEstadoParrillaCompleted As CambiarEstadoParrillaCompletedEventHandler
        
        Public Event CambiarEstadoTemasCompleted As CambiarEstadoTemasCompletedEventHandler
        
        Public Event ConsultaProgramasCompleted As ConsultaProgramasCompletedEventHandler
        
        Public Event ConsultarEstadoOrdenesCompleted As ConsultarEstadoOrdenesCompletedEventHandler
        
        Public Event ConsultarEstadoParrillasCompleted As ConsultarEstadoParrillasCompletedEventHandler
        
        Public Event ConsultarEstadoTemasCompleted As ConsultarEstadoTemasCompletedEventHandler
        
        Public Event PublicarOrdenesCompleted As PublicarOrdenesCompletedEventHandler
        
        Public Event PublicarTemasCompleted As PublicarTemasCompletedEventHandler
        
        Public Event RegistrarClientesCompleted As RegistrarClientesCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CambiarEstadoOrden", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambiarEstadoOrden(ByVal ORDEN As orden) As Resultado
            ' Invoke sends the argument array as the wrapped request body, in array order, and
            ' returns the deserialized response elements. Element 0 is the operation's return
            ' value. A SOAP fault or transport failure surfaces as an exception thrown from
            ' Invoke, not as a Resultado.
            Dim results() As Object = Me.Invoke("CambiarEstadoOrden", New Object() {ORDEN})
            Return CType(results(0),Resultado)
        End Function
        
        Public Overloads Sub CambiarEstadoOrdenAsync(ByVal ORDEN As orden)
            ' Passes Nothing as the user state, so a call started through this overload carries no
            ' token of its own to tell it apart in CancelAsync or in the event arguments.
            Me.CambiarEstadoOrdenAsync(ORDEN, Nothing)
        End Sub
        
        Public Overloads Sub CambiarEstadoOrdenAsync(ByVal ORDEN As orden, ByVal userState As Object)
            ' Creates the delegate once and caches it in the field; every later call passes the
            ' same instance to InvokeAsync.
            If (Me.CambiarEstadoOrdenOperationCompleted Is Nothing) Then
                Me.CambiarEstadoOrdenOperationCompleted = AddressOf Me.OnCambiarEstadoOrdenOperationCompleted
            End If
            ' Returns at once; the outcome reaches OnCambiarEstadoOrdenOperationCompleted through
            ' the callback, along with the given userState.
            Me.InvokeAsync("CambiarEstadoOrden", New Object() {ORDEN}, Me.CambiarEstadoOrdenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync hands to the callback. The cast on
        ''' the next lines relies on this callback being registered only through InvokeAsync.
        ''' </summary>
        Private Sub OnCambiarEstadoOrdenOperationCompleted(ByVal arg As Object)
            ' Reads the hidden backing field that Visual Basic creates for the event. With no
            ' handlers attached, the result, including any error, is simply discarded.
            If (Not (Me.CambiarEstadoOrdenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed along with Error, Cancelled and UserState, so
                ' handlers should check Error and Cancelled before using the result.
                RaiseEvent CambiarEstadoOrdenCompleted(Me, New CambiarEstadoOrdenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CambiarEstadoParrilla", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambiarEstadoParrilla(ByVal PARR As PARRILLA, ByVal consul As Consulta) As Resultado
            ' The two arguments go into the request in this order, PARR first and consul second;
            ' swapping them in the array would put each value under the wrong request element.
            Dim results() As Object = Me.Invoke("CambiarEstadoParrilla", New Object() {PARR, consul})
            Return CType(results(0),Resultado)
        End Function
        
        Public Overloads Sub CambiarEstadoParrillaAsync(ByVal PARR As PARRILLA, ByVal consul As Consulta)
            ' Forwards with no user state, like the other single-call overloads in this class.
            Me.CambiarEstadoParrillaAsync(PARR, consul, Nothing)
        End Sub
        
        Public Overloads Sub CambiarEstadoParrillaAsync(ByVal PARR As PARRILLA, ByVal consul As Consulta, ByVal userState As Object)
            ' Same lazy, once-per-instance delegate setup as for the other operations.
            If (Me.CambiarEstadoParrillaOperationCompleted Is Nothing) Then
                Me.CambiarEstadoParrillaOperationCompleted = AddressOf Me.OnCambiarEstadoParrillaOperationCompleted
            End If
            ' Both arguments are captured in the array now, so changing PARR or consul after this
            ' call may still affect the request if serialization has not yet run.
            Me.InvokeAsync("CambiarEstadoParrilla", New Object() {PARR, consul}, Me.CambiarEstadoParrillaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambiarEstadoParrillaOperationCompleted(ByVal arg As Object)
            ' Skips work entirely when nobody subscribes to CambiarEstadoParrillaCompleted.
            If (Not (Me.CambiarEstadoParrillaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completion data unchanged into the operation-specific event
                ' arguments.
                RaiseEvent CambiarEstadoParrillaCompleted(Me, New CambiarEstadoParrillaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CambiarEstadoTemas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambiarEstadoTemas(ByVal TEMA As Tema) As Resultado
            ' Single-argument call; the response's first element is cast to Resultado, as with the
            ' other state-change and publish operations.
            Dim results() As Object = Me.Invoke("CambiarEstadoTemas", New Object() {TEMA})
            Return CType(results(0),Resultado)
        End Function
        
        Public Overloads Sub CambiarEstadoTemasAsync(ByVal TEMA As Tema)
            Me.CambiarEstadoTemasAsync(TEMA, Nothing)
        End Sub
        
        Public Overloads Sub CambiarEstadoTemasAsync(ByVal TEMA As Tema, ByVal userState As Object)
            ' The delegate is bound to this instance, so completions are delivered to the proxy
            ' that started the call.
            If (Me.CambiarEstadoTemasOperationCompleted Is Nothing) Then
                Me.CambiarEstadoTemasOperationCompleted = AddressOf Me.OnCambiarEstadoTemasOperationCompleted
            End If
            ' InvokeAsync serializes TEMA and sends it without blocking; completion arrives
            ' through the cached callback.
            Me.InvokeAsync("CambiarEstadoTemas", New Object() {TEMA}, Me.CambiarEstadoTemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambiarEstadoTemasOperationCompleted(ByVal arg As Object)
            ' No handlers means the completed call's result and any error are dropped here.
            If (Not (Me.CambiarEstadoTemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Packs the completion data into CambiarEstadoTemasCompletedEventArgs for
                ' subscribers.
                RaiseEvent CambiarEstadoTemasCompleted(Me, New CambiarEstadoTemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultaProgramas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaProgramas(ByVal compania As Integer) As System.Data.DataSet
            ' The Integer is boxed into the argument array. The response is cast to a DataSet, so
            ' the reply must carry a DataSet-shaped schema and data for Invoke to deserialize it.
            Dim results() As Object = Me.Invoke("ConsultaProgramas", New Object() {compania})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaProgramasAsync(ByVal compania As Integer)
            ' Delegates to the two-argument overload with no user state.
            Me.ConsultaProgramasAsync(compania, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaProgramasAsync(ByVal compania As Integer, ByVal userState As Object)
            ' Lazily caches the callback used by every ConsultaProgramas async call on this proxy.
            If (Me.ConsultaProgramasOperationCompleted Is Nothing) Then
                Me.ConsultaProgramasOperationCompleted = AddressOf Me.OnConsultaProgramasOperationCompleted
            End If
            ' Starts the request and returns; the DataSet comes back later through the event.
            Me.InvokeAsync("ConsultaProgramas", New Object() {compania}, Me.ConsultaProgramasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaProgramasOperationCompleted(ByVal arg As Object)
            ' Only raises the event when a handler exists.
            If (Not (Me.ConsultaProgramasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet, if any, sits in the Results array handed to the event arguments.
                RaiseEvent ConsultaProgramasCompleted(Me, New ConsultaProgramasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultarEstadoOrdenes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEstadoOrdenes(ByVal consulta As Consulta) As Respuesta_Orden
            ' Sends the Consulta object and expects a Respuesta_Orden as the first response
            ' element.
            Dim results() As Object = Me.Invoke("ConsultarEstadoOrdenes", New Object() {consulta})
            Return CType(results(0),Respuesta_Orden)
        End Function
        
        Public Overloads Sub ConsultarEstadoOrdenesAsync(ByVal consulta As Consulta)
            ' No user state is attached to calls made through this overload.
            Me.ConsultarEstadoOrdenesAsync(consulta, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarEstadoOrdenesAsync(ByVal consulta As Consulta, ByVal userState As Object)
            ' Same lazy delegate caching pattern as the other operations.
            If (Me.ConsultarEstadoOrdenesOperationCompleted Is Nothing) Then
                Me.ConsultarEstadoOrdenesOperationCompleted = AddressOf Me.OnConsultarEstadoOrdenesOperationCompleted
            End If
            ' Asynchronous counterpart of ConsultarEstadoOrdenes with the same request body.
            Me.InvokeAsync("ConsultarEstadoOrdenes", New Object() {consulta}, Me.ConsultarEstadoOrdenesOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEstadoOrdenesOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.ConsultarEstadoOrdenesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the completion data to subscribers of ConsultarEstadoOrdenesCompleted.
                RaiseEvent ConsultarEstadoOrdenesCompleted(Me, New ConsultarEstadoOrdenesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultarEstadoParrillas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEstadoParrillas(ByVal consulta As Consulta) As Respuesta_Parrilla
            ' Same Consulta argument as the order query, but the result is cast to
            ' Respuesta_Parrilla.
            Dim results() As Object = Me.Invoke("ConsultarEstadoParrillas", New Object() {consulta})
            Return CType(results(0),Respuesta_Parrilla)
        End Function
        
        Public Overloads Sub ConsultarEstadoParrillasAsync(ByVal consulta As Consulta)
            ' Forwards with a Nothing user state.
            Me.ConsultarEstadoParrillasAsync(consulta, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarEstadoParrillasAsync(ByVal consulta As Consulta, ByVal userState As Object)
            ' The callback delegate is created on the first async call only.
            If (Me.ConsultarEstadoParrillasOperationCompleted Is Nothing) Then
                Me.ConsultarEstadoParrillasOperationCompleted = AddressOf Me.OnConsultarEstadoParrillasOperationCompleted
            End If
            ' Starts the query without blocking the caller.
            Me.InvokeAsync("ConsultarEstadoParrillas", New Object() {consulta}, Me.ConsultarEstadoParrillasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEstadoParrillasOperationCompleted(ByVal arg As Object)
            ' Skips raising when there are no subscribers.
            If (Not (Me.ConsultarEstadoParrillasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds ConsultarEstadoParrillasCompletedEventArgs from the raw completion data.
                RaiseEvent ConsultarEstadoParrillasCompleted(Me, New ConsultarEstadoParrillasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ConsultarEstadoTemas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEstadoTemas(ByVal consulta As Consulta) As Respuesta_tema
            ' Third query taking a Consulta; the reply is cast to Respuesta_tema.
            Dim results() As Object = Me.Invoke("ConsultarEstadoTemas", New Object() {consulta})
            Return CType(results(0),Respuesta_tema)
        End Function
        
        Public Overloads Sub ConsultarEstadoTemasAsync(ByVal consulta As Consulta)
            ' No user state is attached here.
            Me.ConsultarEstadoTemasAsync(consulta, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarEstadoTemasAsync(ByVal consulta As Consulta, ByVal userState As Object)
            ' Caches the callback for all later ConsultarEstadoTemas async calls.
            If (Me.ConsultarEstadoTemasOperationCompleted Is Nothing) Then
                Me.ConsultarEstadoTemasOperationCompleted = AddressOf Me.OnConsultarEstadoTemasOperationCompleted
            End If
            ' Sends the query asynchronously.
            Me.InvokeAsync("ConsultarEstadoTemas", New Object() {consulta}, Me.ConsultarEstadoTemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarEstadoTemasOperationCompleted(ByVal arg As Object)
            ' Result and error are dropped if no handler is attached.
            If (Not (Me.ConsultarEstadoTemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Delivers the completion data through ConsultarEstadoTemasCompleted.
                RaiseEvent ConsultarEstadoTemasCompleted(Me, New ConsultarEstadoTemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PublicarOrdenes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PublicarOrdenes(ByVal orden As orden) As Resultado
            ' Sends one orden under the PublicarOrdenes action and casts the first reply element
            ' to Resultado.
            Dim results() As Object = Me.Invoke("PublicarOrdenes", New Object() {orden})
            Return CType(results(0),Resultado)
        End Function
        
        Public Overloads Sub PublicarOrdenesAsync(ByVal orden As orden)
            ' Forwards with a Nothing user state.
            Me.PublicarOrdenesAsync(orden, Nothing)
        End Sub
        
        Public Overloads Sub PublicarOrdenesAsync(ByVal orden As orden, ByVal userState As Object)
            ' One delegate instance per proxy for this operation.
            If (Me.PublicarOrdenesOperationCompleted Is Nothing) Then
                Me.PublicarOrdenesOperationCompleted = AddressOf Me.OnPublicarOrdenesOperationCompleted
            End If
            ' Starts publishing without waiting for the reply.
            Me.InvokeAsync("PublicarOrdenes", New Object() {orden}, Me.PublicarOrdenesOperationCompleted, userState)
        End Sub
        
        Private Sub OnPublicarOrdenesOperationCompleted(ByVal arg As Object)
            ' Raises nothing when there are no subscribers.
            If (Not (Me.PublicarOrdenesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in PublicarOrdenesCompletedEventArgs.
                RaiseEvent PublicarOrdenesCompleted(Me, New PublicarOrdenesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PublicarTemas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PublicarTemas(ByVal tema As Tema) As Resultado
            ' Publishes one Tema and returns the service's Resultado.
            Dim results() As Object = Me.Invoke("PublicarTemas", New Object() {tema})
            Return CType(results(0),Resultado)
        End Function
        
        Public Overloads Sub PublicarTemasAsync(ByVal tema As Tema)
            ' No user state is attached to this call.
            Me.PublicarTemasAsync(tema, Nothing)
        End Sub
        
        Public Overloads Sub PublicarTemasAsync(ByVal tema As Tema, ByVal userState As Object)
            ' Same lazy delegate creation as the other operations.
            If (Me.PublicarTemasOperationCompleted Is Nothing) Then
                Me.PublicarTemasOperationCompleted = AddressOf Me.OnPublicarTemasOperationCompleted
            End If
            ' Sends the Tema asynchronously.
            Me.InvokeAsync("PublicarTemas", New Object() {tema}, Me.PublicarTemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnPublicarTemasOperationCompleted(ByVal arg As Object)
            ' Only raises the event if a handler exists.
            If (Not (Me.PublicarTemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completion data into PublicarTemasCompletedEventArgs.
                RaiseEvent PublicarTemasCompleted(Me, New PublicarTemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegistrarClientes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistrarClientes(ByVal cliente As cliente) As Resultado
            ' Sends one cliente and casts the reply's first element to Resultado.
            Dim results() As Object = Me.Invoke("RegistrarClientes", New Object() {cliente})
            Return CType(results(0),Resultado)
        End Function
        
        Public Overloads Sub RegistrarClientesAsync(ByVal cliente As cliente)
            ' Forwards with no user state.
            Me.RegistrarClientesAsync(cliente, Nothing)
        End Sub
        
        Public Overloads Sub RegistrarClientesAsync(ByVal cliente As cliente, ByVal userState As Object)
            ' Caches the RegistrarClientes callback on first use.
            If (Me.RegistrarClientesOperationCompleted Is Nothing) Then
                Me.RegistrarClientesOperationCompleted = AddressOf Me.OnRegistrarClientesOperationCompleted
            End If
            ' Starts the registration request without blocking.
            Me.InvokeAsync("RegistrarClientes", New Object() {cliente}, Me.RegistrarClientesOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegistrarClientesOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the outcome is discarded.
            If (Not (Me.RegistrarClientesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises RegistrarClientesCompleted with the wrapped completion data.
                RaiseEvent RegistrarClientesCompleted(Me, New RegistrarClientesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base class, which matches a pending asynchronous call by the
        ''' userState object given to an Async overload; a cancelled call completes with Cancelled
        ''' set in its event arguments.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether default credentials are applied automatically. Only a localhost host
        ''' name on a port of 1024 or above counts as local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing or empty URL returns False before the Uri is built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Building the Uri throws for a relative or malformed string, so a bad URL fails here
            ' rather than returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Only the host name is compared, ignoring case, and the port must be 1024 or higher.
            ' For example, localhost on port 8080 and LOCALHOST on port 1024 return True;
            ' localhost on port 80 and a loopback IP address on port 8080 return False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
