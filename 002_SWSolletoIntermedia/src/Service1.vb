Imports System.ServiceProcess
Imports System.Timers
Imports System.Configuration
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Service1
    Inherits System.ServiceProcess.ServiceBase

    'UserService reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Requerido por el Diseñador de componentes
    Private components As System.ComponentModel.IContainer

    ' NOTA: el Diseñador de componentes necesita el siguiente método
    ' Se puede modificar usando el Diseñador de componentes.  
    ' No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.ServiceName = "Service1"
    End Sub
    Dim fecha As String
    Private WithEvents Temporizador As System.Timers.Timer
    Friend gSegundosMonitorear As String
    Private PathArchivo As String
    Private OBJ As Funciones
    ' Set by OnStop so that a tick still running does not start the timer again.
    Private Detenido As Boolean

    Public Sub New()
        MyBase.New()
        ' Read once as text in seconds; each tick converts it to milliseconds.
        gSegundosMonitorear = ConfigurationManager.AppSettings("SegundosMonitorear")
        ' Used as a prefix to "Log_", so it must end with a path separator.
        PathArchivo = ConfigurationManager.AppSettings("Archivolog")
        OBJ = New Funciones()

        InitializeComponent()

    End Sub

    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1}
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub


    Protected Overrides Sub OnStart(ByVal args() As String)
        ' The service waits 30 seconds before its first tick without holding OnStart, so the
        ' start is reported at once and a stop can be answered during the wait.


        Try
            ' The first tick comes 30 + 10 seconds after start; the tick then switches to the
            ' configured interval.
            Temporizador = New Timer(30000 + 10000)
            Temporizador.Start()
        Catch ex As Exception

            OBJ.GrabarLog(PathArchivo & "Log_" & fecha.ToString() & ".txt", ex.Message & "" & ex.StackTrace)

            Temporizador = New Timer(30000 + 10000)
            Temporizador.Start()

        End Try
    End Sub


    Protected Overrides Sub OnStop()

        Detenido = True
        Temporizador.Stop()

    End Sub


    Private Sub Temporizador_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Temporizador.Elapsed

        ' Disabled while the sync runs so ticks never overlap; setting Enabled back to True
        ' restarts the full interval, unless the service was stopped meanwhile.
        Temporizador.Enabled = False
        ' Short date with "-" and "/" stripped so it fits in a file name and gives one log file
        ' per day; the digit order follows the machine's culture.
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")

        Try
            Try
                ' Seconds become milliseconds by appending "000", e.g. "60" gives 60000. A
                ' non-numeric value throws before Interval changes, so no step runs, the error is
                ' logged and the old interval stays.
                If Not CStr(CLng(gSegundosMonitorear)) & "000" = Temporizador.Interval Then Temporizador.Interval = CLng(gSegundosMonitorear & "000")

                '***************************************************************************************************************************
                'proceso.
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Se inicia el proceso del servicio.")

                ' Steps run in this order; an exception in any one skips the rest until the next
                ' tick, and only its message is logged.
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Voy a registrar nuevos clientes")
                OBJ.RegistrarClientes()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Retorno de registrar nuevos clientes")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Voy a registrar los temas nuevos")
                OBJ.Registrar_TEMA()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Retorno de registrar los temas nuevos")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Voy a consultar el estado de los Temas")
                OBJ.consultarEstadoTemas()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Retorno de consultar el estado de los  Temas")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "voy a registrar las nuevas Ordenes")
                OBJ.BuscarNuevaOrdenesSolleto()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Retorno registrar las nuevas Ordenes")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "voy a Consultar Estado de Ordenes")
                OBJ.consultaestadosOrdenes()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Retorno Consultar Estado de Ordenes")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Voy a buscar Nuevas Parrillas")
                OBJ.BuscarNuevasParrillas()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "retorno de buscar Nuevas Parrillas")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Voy a buscar nuevos Programas")
                OBJ.BuscaProgramas()
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Retorno de buscar nuevos Programas")

                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Se termina el proceso del servicio.")
                '**************************************************************************************************************************

                Temporizador.Enabled = Not Detenido
            Catch ex As Exception
                OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", ex.Message)
                Temporizador.Enabled = Not Detenido
            End Try


        Catch ex As Exception
            OBJ.GrabarLog(PathArchivo & "Log_" & fecha & ".txt", ex.Message)
            Temporizador.Enabled = Not Detenido
        End Try
    End Sub


End Class
