' Defines the completion-event argument classes and handler delegates for asynchronous calls on a
' System.Web.Services proxy. Each argument class receives the raw results array together with the
' error, cancellation flag and caller state. The base AsyncCompletedEventArgs keeps the error,
' flag and state, while the class keeps the array. Its Result property first checks for failure or
' cancellation and then casts element zero to the operation's return type. The delegates at the
' end give each argument class a matching (sender, e) handler signature.
Namespace dbintermedia
    
    ''' <summary>
    ''' These attributes mark the class as tool-generated, make the debugger step over its members
    ''' rather than into them, and have the designer open the file as plain code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambiarEstadoOrdenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the return values in the order the service call produced them. Only index 0 is
        ''' ever read, as the operation's single return value.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend scope means only code in this assembly can build these arguments, such as the
        ''' proxy's completion callback. Handlers elsewhere only receive them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, cancellation flag and state token. These back the
            ' Error, Cancelled and UserState properties and the check inside Result.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference itself, not a copy, so later writes to that array by its
            ' creator would show through Result.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Resultado
            Get
                ' When Error is set, this throws a TargetInvocationException wrapping it.
                ' Otherwise, when Cancelled is true, it throws InvalidOperationException. So
                ' Result never yields a value from a failed or cancelled call, and handlers should
                ' test Error and Cancelled before reading it.
                Me.RaiseExceptionIfNecessary
                ' Given results = {r} where r is a Resultado, this returns r. A Nothing element
                ' gives the type's default value, an element of another type raises
                ' InvalidCastException, and an empty array raises IndexOutOfRangeException.
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the class above. Only the reported operation differs, and the result type is
    ''' still Resultado.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambiarEstadoParrillaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same contract as the other constructors: exception, flag and state go to the base, and
        ''' the array stays here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Resultado
            Get
                ' The check runs on every read, not once. After a failed call, each access to
                ' Result throws again.
                Me.RaiseExceptionIfNecessary
                ' Casts element zero, so whoever builds these arguments must place the Resultado
                ' first in the array.
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Third of the three state-change argument classes. All three expose a Resultado, so one
    ''' routine can process the outcome of any of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambiarEstadoTemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The property is read-only and computed on access. Nothing here caches the cast value.
        ''' </summary>
        Public ReadOnly Property Result() As Resultado
            Get
                ' A cancelled call with no error still throws here, as InvalidOperationException
                ' rather than TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Unlike the Resultado-returning classes, this one carries a DataSet. The first slot of the
    ''' results array must therefore hold a System.Data.DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaProgramasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet instance held in the array, not a copy. A handler that edits
                ' its tables changes the object that later reads of Result return.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarEstadoOrdenesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' As in every class here, the array is private and reachable only through Result, which
        ''' reads just its first element.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Respuesta_Orden
            Get
                ' Throws before the cast when the call failed or was cancelled, so a
                ' Respuesta_Orden is never returned alongside a set Error.
                Me.RaiseExceptionIfNecessary
                ' Element zero must be a Respuesta_Orden. For results = {x} with x of that type,
                ' Result returns x.
                Return CType(Me.results(0),Respuesta_Orden)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarEstadoParrillasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Respuesta_Parrilla
            Get
                ' A handler can avoid exceptions by checking e.Error and e.Cancelled first and
                ' reading Result only when both show success.
                Me.RaiseExceptionIfNecessary
                ' Expects a Respuesta_Parrilla in slot zero. Any other type there raises
                ' InvalidCastException on each read.
                Return CType(Me.results(0),Respuesta_Parrilla)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarEstadoTemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Respuesta_tema
            Get
                ' Same guard as the other query results. The stored error is rethrown wrapped, and
                ' the wrapper's InnerException holds the original.
                Me.RaiseExceptionIfNecessary
                ' The cast target is Respuesta_tema, so the results array built for this operation
                ' must carry that type first.
                Return CType(Me.results(0),Respuesta_tema)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PublicarOrdenesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The publishing operations below report their outcome as a Resultado, like the
        ''' state-change classes above.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Rethrows any stored failure before the cast, so a handler that catches here sees
                ' the service error as the inner exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PublicarTemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Reading Result from a cancelled publication throws InvalidOperationException,
                ' even though Error is Nothing in that case.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RegistrarClientesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot results array as the classes above, holding the operation's one return
        ''' value at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Last argument class in the file. It follows the same guard-then-cast sequence,
                ' so failures surface only when Result is read, not when the arguments are
                ' constructed.
                Me.RaiseExceptionIfNecessary
                ' For results = {r}, this returns r as a Resultado. Extra elements beyond index 0
                ' are ignored.
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub CambiarEstadoOrdenCompletedEventHandler(ByVal sender As Object, ByVal e As CambiarEstadoOrdenCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub CambiarEstadoParrillaCompletedEventHandler(ByVal sender As Object, ByVal e As CambiarEstadoParrillaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub CambiarEstadoTemasCompletedEventHandler(ByVal sender As Object, ByVal e As CambiarEstadoTemasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaProgramasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaProgramasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultarEstadoOrdenesCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarEstadoOrdenesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultarEstadoParrillasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarEstadoParrillasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultarEstadoTemasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarEstadoTemasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub PublicarOrdenesCompletedEventHandler(ByVal sender As Object, ByVal e As PublicarOrdenesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub PublicarTemasCompletedEventHandler(ByVal sender As Object, ByVal e As PublicarTemasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub RegistrarClientesCompletedEventHandler(ByVal sender As Object, ByVal e As RegistrarClientesCompletedEventArgs)
    
End Namespace
