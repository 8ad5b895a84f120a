' Carries the outcome of asynchronous web-service calls to their completion handlers. Each class
' pairs an object array of returned values with the error, cancellation flag and caller state kept
' by the AsyncCompletedEventArgs base. Code in the same assembly builds one through the Friend
' constructor when a call finishes, and a handler matching one of the delegate types at the end
' receives it together with the sender. Reading Result first checks the base state and only then
' casts the first array element to the type that call returns.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dbintermedia2
    
    '''<summary>
    '''Provide data for the 'PublicarOrdenesCompleted' event.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PublicarOrdenesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values the call returned; only element 0 is ever read, so any further elements
        ''' are carried but ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly, so outside handlers only read finished
        ''' objects. The exception, cancelled flag and userState go to the base, where Error,
        ''' Cancelled and UserState answer from.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' VB requires MyBase.New to be the first statement, so the base state is set before
            ' the results field.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference itself rather than a copy, so a later change to the
            ' caller's array shows through Result.
            Me.results = results
        End Sub
        
        '''<summary>
        '''The return value of the XML Web service method.
        '''</summary>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Throws before results is touched: a TargetInvocationException wrapping Error
                ' when Error is set, otherwise an InvalidOperationException when Cancelled is
                ' True. A failed call therefore never reaches the cast, even when results is
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields Nothing, an element of another type raises
                ' InvalidCastException, and a Nothing or empty array fails on the index.
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Provide data for the 'ConsultaProgramasCompleted' event.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaProgramasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot layout as the other argument classes; the returned DataSet, when
        ''' present, sits at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Takes the same four values as every constructor here, so all classes are built alike and
        ''' only the type of Result differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<summary>
        '''The return value of the XML Web service method.
        '''</summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Example: for a call that ended with exception E and cancelled False, reading
                ' Result throws a TargetInvocationException whose InnerException is E, and the
                ' DataSet line is skipped.
                Me.RaiseExceptionIfNecessary
                ' Hands back the DataSet object held in the array, so every reader of Result gets
                ' that same instance and sees changes made to it.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Provide data for the 'PublicarTemasCompleted' event.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PublicarTemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Left unset until the constructor runs; Result depends on it being a non-empty array
        ''' whenever the call succeeded.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing cancelled True here makes every later read of Result throw, whatever the
            ' array holds.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<summary>
        '''The return value of the XML Web service method.
        '''</summary>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Example: cancelled True with no exception makes this line throw
                ' InvalidOperationException. A handler that tests Error and Cancelled first avoids
                ' having to catch it.
                Me.RaiseExceptionIfNecessary
                ' Unlike the DataSet class, the value is a Resultado, the same result type shared
                ' by the publish, change-state and register calls in this file.
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarEstadoOrdenesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The userState given here comes back unchanged as UserState, letting a handler match this
        ''' completion to the call that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Respuesta_Orden
            Get
                ' The check runs on every read, not once, so reading Result twice after a failure
                ' throws twice.
                Me.RaiseExceptionIfNecessary
                ' Result here is a Respuesta_Orden, so element 0 must be that type, a type derived
                ' from it, or Nothing.
                Return CType(Me.results(0),Respuesta_Orden)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CambiarEstadoOrdenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The exception argument may be Nothing for a successful call; the base then reports no
        ''' Error and Result proceeds to the cast.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Calling this getter inside a handler that does not check Error first turns a
                ' remote failure into an exception raised from the handler.
                Me.RaiseExceptionIfNecessary
                ' The returned Resultado is the object in the array, not a new copy.
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarEstadoTemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as its siblings; only the element type expected at index 0
        ''' changes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Respuesta_tema
            Get
                ' Example: exception Nothing and cancelled False let the getter pass straight to
                ' the cast.
                Me.RaiseExceptionIfNecessary
                ' Result here is a Respuesta_tema, so element 0 must be that type or Nothing.
                Return CType(Me.results(0),Respuesta_tema)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CambiarEstadoTemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The array is kept as given; passing Nothing is allowed here but makes a successful
        ''' Result read fail on the index.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' An error or cancellation wins over any data in results, because the check
                ' precedes the read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RegistrarClientesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState come from the base set up on the next line; this class
        ''' adds only the results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Accessing Result is the only path that raises the stored error; Error itself can
                ' be read without throwing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Resultado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarEstadoParrillasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument order as the other constructors: results, exception, cancelled,
        ''' userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Respuesta_Parrilla
            Get
                ' On a cancelled or failed call this throws, so the Respuesta_Parrilla cast below
                ' runs only for completed calls.
                Me.RaiseExceptionIfNecessary
                ' Result here is a Respuesta_Parrilla, so element 0 must be that type or Nothing.
                Return CType(Me.results(0),Respuesta_Parrilla)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CambiarEstadoParrillaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built like the others; a handler wired through
        ''' CambiarEstadoParrillaCompletedEventHandler receives this object as its e argument.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Resultado
            Get
                ' Example: with an exception set, the first read of Result throws, and so does any
                ' retry, since the base state never changes.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when the call succeeded but element 0 is Nothing, so callers
                ' should test the value before using it.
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
