''' <summary>
''' The service's surroundings for the tests: the database and web-service stand-ins on a copy of
''' their data, on the ports that tests/Ejecutor/App.config names, and a way to run one of
''' Funciones' routines the way the service does, in a process of its own with those settings.
''' </summary>
Public Class Entorno

    Public Const PuertoBase As Integer = 14331
    Public Const UrlServicio As String = "http://localhost:49444/Service.asmx"
    Public Shared ReadOnly Salida As String = AppDomain.CurrentDomain.BaseDirectory

    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "solleto-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>The agency database stand-in's tables.</summary>
    Public ReadOnly Base As Stubs.Tablas
    ''' <summary>The dbintermedia stand-in's tables.</summary>
    Public ReadOnly Intermedia As Stubs.Tablas

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Carpeta, "data"))
        For Each archivo As String In {"agencia.xml", "intermedia.xml"}
            File.Copy(Path.Combine(Salida, "data", archivo), Path.Combine(Carpeta, "data", archivo))
        Next
        Base = New Stubs.BaseAgencia(Path.Combine(Carpeta, "data", "agencia.xml"), PuertoBase).Base
        Intermedia = New Stubs.ServicioIntermedia(Path.Combine(Carpeta, "data", "intermedia.xml"), UrlServicio).Base
    End Sub

    ''' <summary>
    ''' Runs Funciones.Rutina(Argumentos) in Ejecutor.exe, working in Carpeta, and returns what it
    ''' added to the daily log.
    ''' </summary>
    Public Function Ejecutar(ByVal Rutina As String, ByVal ParamArray Argumentos() As String) As String
        Dim antes As String = Log(Carpeta)
        Dim inicio As New ProcessStartInfo("mono", """" & Path.Combine(Salida, "Ejecutor.exe") & """ " & Rutina & String.Concat(Argumentos.Select(Function(a) " """ & a & """"))) With {.WorkingDirectory = Carpeta, .UseShellExecute = False}
        Using proceso As Process = Process.Start(inicio)
            Assert.True(proceso.WaitForExit(120000))
            Assert.Equal(0, proceso.ExitCode)
        End Using
        Return Log(Carpeta).Substring(antes.Length)
    End Function

    Public Shared Function Log(ByVal Carpeta As String) As String
        Return String.Concat(Directory.GetFiles(Carpeta, "Log_*.txt").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)))
    End Function

    ''' <summary>
    ''' Adds a row to a stand-in's table from column/value pairs.
    ''' </summary>
    Public Shared Sub Fila(ByVal Datos As Stubs.Tablas, ByVal Tabla As String, ByVal ParamArray Pares() As String)
        SyncLock Datos
            Dim nueva As DataRow = Datos(Tabla).NewRow()
            For i As Integer = 0 To Pares.Length - 1 Step 2
                nueva(Pares(i)) = Pares(i + 1)
            Next
            Datos(Tabla).Rows.Add(nueva)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The column of the one row of Tabla whose Clave column holds Valor.
    ''' </summary>
    Public Shared Function Dato(ByVal Datos As Stubs.Tablas, ByVal Tabla As String, ByVal Clave As String, ByVal Valor As String, ByVal Columna As String) As String
        SyncLock Datos
            Return Stubs.Tablas.Texto(Datos.Filas(Tabla, Clave, Valor).Single(), Columna)
        End SyncLock
    End Function

End Class
