Imports System.ComponentModel
Imports System.Configuration.Install
''' <summary>
''' InstallUtil only runs installer classes marked with RunInstaller(True).
''' </summary>
<RunInstaller(True)> Public Class Instalador
    Inherits Installer

    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el diseñador.
        InitializeComponent()
        processInstaller = New ServiceProcess.ServiceProcessInstaller
        'Activa el uso de las cuentas LocalSystem, NetworkService y LocalService
        processInstaller.Account = System.ServiceProcess.ServiceAccount.NetworkService
        serviceInstaller1 = New System.ServiceProcess.ServiceInstaller
        'Se debe establecer el nombre que tomará el servicio luego que sea instalado
        serviceInstaller1.ServiceName = "Servicio Solleto Intermedia 2014"
        'Las dos lineas siguientes son las que realizan instalación de los servicios
        Installers.Add(serviceInstaller1)
        ' Both installers must be in Installers: the service installer registers the service and
        ' the process installer supplies its account.
        Installers.Add(processInstaller)
        ' Agregue el código de inicialización después de llamar a InitializeComponent

    End Sub

    Private serviceInstaller1 As System.ServiceProcess.ServiceInstaller
    Private processInstaller As System.ServiceProcess.ServiceProcessInstaller


    'Installer reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de componentes
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de componentes requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de componentes. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

End Class
