''' <summary>
''' The sync service's jobs, each run as the service runs it, against the stand-ins.
''' Each test works on rows of its own.
''' </summary>
Public Class FuncionesTests
    Implements IClassFixture(Of Entorno)

    ''' <summary>
    ''' E is the class fixture that every test in this class shares, with one working folder and one
    ''' pair of Stubs tables, so rows from one test stay visible to the others; each test uses its
    ''' own keys (S2, S3A, S5A…) so that Dato's Single() finds exactly one row.
    ''' </summary>
    Private ReadOnly E As Entorno
    Private ReadOnly Base As Stubs.Tablas
    Private ReadOnly Intermedia As Stubs.Tablas

    ''' <summary>
    ''' Through IClassFixture, xUnit builds one Entorno for the class and passes that instance to
    ''' each test's constructor; Base and Intermedia are kept so the helpers below can write rows
    ''' without going through E.
    ''' </summary>
    Public Sub New(ByVal Entorno As Entorno)
        E = Entorno
        Base = Entorno.Base
        Intermedia = Entorno.Intermedia
    End Sub

    ''' <summary>
    ''' The client goes into Intermedia's Clientes table, which the tema and order tests treat as
    ''' the clients the service knows for a company.
    ''' </summary>
    Private Sub ClienteRegistrado(ByVal Rut As String, ByVal Compania As String)
        Entorno.Fila(Intermedia, "Clientes", "CLT_RUT", Rut, "COMPANIA", Compania)
    End Sub

    ''' <summary>
    ''' Adds an unsent (ENVIADO 0) order for company 4 with ORD_TIPO_PUBLICIDAD 1; the tests pass
    ''' numbers such as "S5A-2" whose part after the dash equals Version.
    ''' </summary>
    Private Sub Orden(ByVal Nro As String, ByVal Version As String, ByVal Rut As String)
        Entorno.Fila(Base, "Ordenes", "ORD_NRO", Nro, "order_version", Version, "CLT_RUT", Rut, "COMPANIA", "4", "ORD_TIPO_PUBLICIDAD", "1", "ENVIADO", "0")
    End Sub

    ''' <summary>
    ''' OrdID is the order number without its "-version" part, and DET_ORDIDAGM joins it to Id:
    ''' Detalle("S5A", "1") gives "S5A-1", which the publication test reads back from the XML.
    ''' </summary>
    Private Sub Detalle(ByVal OrdID As String, ByVal Id As String)
        Entorno.Fila(Base, "DetallesOrden", "ordID", OrdID, "ORDID", Id, "TMA_COD_MEGATIME", "MT1", "DET_ORDIDAGM", OrdID & "-" & Id, "DET_ORD_FEC", "2026-12-21", "DET_ORD_HORARIO", "2026-12-21 21:00:00", "DET_ORD_VALOR", "1000")
    End Sub

    <Fact>
    Public Sub ElServicio_EsperaSincronizaCadaIntervaloYSeDetiene()
        ' A subfolder keeps the service's logs, lock files and Errores.txt apart from those of the
        ' Ejecutor runs in E.Carpeta.
        Dim carpeta As String = Path.Combine(E.Carpeta, "servicio")
        Directory.CreateDirectory(carpeta)
        For Each archivo As String In {"SWSolletoIntermedia.exe", "BrareTix.dll"}
            File.Copy(Path.Combine(Entorno.Salida, archivo), Path.Combine(carpeta, archivo))
        Next
        ' Ejecutor's config is copied under the service's name so the service reads the same ports
        ' and settings as the Ejecutor runs.
        File.Copy(Path.Combine(Entorno.Salida, "Ejecutor.exe.config"), Path.Combine(carpeta, "SWSolletoIntermedia.exe.config"))
        ' The service as the README starts it, with the lock file named; a kill of its process stops it.
        Dim iniciar = Function(Bloqueo As String) Process.Start(New ProcessStartInfo("mono-service", "--no-daemon -d:" & carpeta & " -l:" & Path.Combine(carpeta, Bloqueo) & " SWSolletoIntermedia.exe") With {.UseShellExecute = False})
        ' Sends the default kill signal to the process id that mono-service wrote to the lock
        ' file; WaitForExit here waits only for kill itself, not for the service.
        Dim detener = Sub(Bloqueo As String) Process.Start("kill", File.ReadAllText(Path.Combine(carpeta, Bloqueo)).Trim()).WaitForExit()
        ' A stop asked during the wait before the first tick is answered: OnStop runs and the host
        ' ends normally, before any tick.
        Using servicio As Process = iniciar("lock0")
            ' Three seconds is far inside the delay before the first tick that the assertions
            ' below expect, so the stop lands during that wait.
            Thread.Sleep(3000)
            detener("lock0")
            Assert.True(servicio.WaitForExit(10000))
            Assert.Equal(0, servicio.ExitCode)
        End Using
        ' Log joins every Log_*.txt in the folder, so an empty result shows that no step of a tick
        ' was logged.
        Assert.Equal("", Entorno.Log(carpeta))
        Dim inicio As DateTime = DateTime.Now
        Dim log As String = ""
        Using servicio As Process = iniciar("lock")
            ' Polls once a second until two ticks have ended or 120 s pass; two ends are needed
            ' because the second tick's start is measured against the first tick's end.
            Do While Text.RegularExpressions.Regex.Matches(log, "Se termina el proceso").Count < 2 AndAlso DateTime.Now < inicio.AddSeconds(120)
                Thread.Sleep(1000)
                log = Entorno.Log(carpeta)
            Loop
            detener("lock")
            ' Only a timely exit is checked after this stop; the exit code is not asserted for
            ' this run.
            Assert.True(servicio.WaitForExit(30000))
        End Using
        ' Each tick logs every step, in order.
        Dim pasos() As String = {"Se inicia el proceso del servicio.", "Voy a registrar nuevos clientes", "Retorno de registrar nuevos clientes",
            "Voy a registrar los temas nuevos", "Retorno de registrar los temas nuevos", "Voy a consultar el estado de los Temas",
            "Retorno de consultar el estado de los  Temas", "voy a registrar las nuevas Ordenes", "Retorno registrar las nuevas Ordenes",
            "voy a Consultar Estado de Ordenes", "Retorno Consultar Estado de Ordenes", "Voy a buscar Nuevas Parrillas",
            "retorno de buscar Nuevas Parrillas", "Voy a buscar nuevos Programas", "Retorno de buscar nuevos Programas", "Se termina el proceso del servicio."}
        ' Splitting on LF alone leaves any CR at line ends, which is why the step search trims
        ' with TrimEnd.
        Dim lineas() As String = log.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Each line starts with "[yyyyMMddHHmmss]", so characters 1 to 14 are the time:
        ' "[20261221210000] …" parses to 21:00:00 on that day.
        Dim hora = Function(l As String) DateTime.ParseExact(l.Substring(1, 14), "yyyyMMddHHmmss", Nothing)
        Dim desde As Integer = 0
        For Each paso As String In pasos
            ' The search starts at the previous match, so the steps must appear in this order; the
            ' Assert runs before the next FindIndex, which would throw if given a start of -1.
            desde = Array.FindIndex(lineas, desde, Function(l) l.TrimEnd().EndsWith("] " & paso))
            Assert.True(desde >= 0, "missing: " & paso)
        Next
        ' Ticks holds the start time of each tick in log order, and fin is the end of the first
        ' tick.
        Dim ticks = lineas.Where(Function(l) l.Contains("] Se inicia el proceso del servicio.")).Select(hora).ToList()
        Dim fin As DateTime = lineas.Where(Function(l) l.Contains("] Se termina el proceso del servicio.")).Select(hora).First()
        ' 30 + 10 s to the first tick; then the 5 s of SegundosMonitorear.
        Assert.InRange((ticks(0) - inicio).TotalSeconds, 38, 60)
        ' The interval runs from the first tick's end, not its start; the 4 to 7 s window around 5
        ' s absorbs the one-second resolution of the timestamps.
        Assert.InRange((ticks(1) - fin).TotalSeconds, 4, 7)
        ' GrabarLog writes to Errores.txt when it cannot write its log, as the last GrabarLog test
        ' shows, so the file's absence means no step hit that case.
        Assert.False(File.Exists(Path.Combine(carpeta, "Errores.txt")))
    End Sub

    <Fact>
    Public Sub RegistrarClientes_LosEnviaYLosMarca()
        ' An unsent client with equivalence S2; after the run it must be in Intermedia with the
        ' same equivalence and company, and be marked sent in Base.
        Entorno.Fila(Base, "Clientes", "EQUIVALENCIA", "S2", "CLT_RUT", "11111111-1", "CLT_RAZON_SOCIAL", "Uno", "COMPANIA", "4", "ENVIADO", "0")
        E.Ejecutar("RegistrarClientes")
        Assert.Equal("S2", Entorno.Dato(Intermedia, "Clientes", "CLT_RUT", "11111111-1", "EQUIVALENCIA"))
        Assert.Equal("4", Entorno.Dato(Intermedia, "Clientes", "CLT_RUT", "11111111-1", "COMPANIA"))
        Assert.Equal("1", Entorno.Dato(Base, "Clientes", "EQUIVALENCIA", "S2", "ENVIADO"))
        ' The stand-in wrote the mark back to its data file.
        Dim archivo As New DataSet
        ' The file read is the copy under E.Carpeta that Entorno made, so the file under Salida
        ' stays as built for later fixtures.
        archivo.ReadXml(Path.Combine(E.Carpeta, "data", "agencia.xml"))
        Assert.Equal("1", archivo.Tables("Clientes").Select("EQUIVALENCIA = 'S2'").Single()("ENVIADO"))
    End Sub

    <Fact>
    Public Sub Registrar_TEMA_PublicaLosDelClienteRegistrado()
        ' Only 22222222-2 is registered for company 4, so one run yields one published tema (S3A)
        ' and one refused tema (S3B).
        ClienteRegistrado("22222222-2", "4")
        For Each tema As String() In {New String() {"S3A", "22222222-2"}, New String() {"S3B", "33333333-3"}}
            Entorno.Fila(Base, "Temas", "EQUIVALENCIA", tema(0), "CLT_RUT", tema(1), "TMA_DURACION", "30", "TMA_GLOSA", "Glosa " & tema(0), "TMA_COOPERADO", "0", "COMPANIA", "4", "ENVIADO", "0")
        Next
        Dim log As String = E.Ejecutar("Registrar_TEMA")
        ' Ejecutar returns only the log text this run added, so these checks cannot match lines
        ' left by earlier tests.
        Assert.Contains("Tema publicado -- Equivalencia Tema -- S3A", log)
        Assert.Equal("1", Entorno.Dato(Base, "Temas", "EQUIVALENCIA", "S3A", "ENVIADO"))
        Assert.Equal("Glosa S3A", Entorno.Dato(Intermedia, "Temas", "EQUIVALENCIA", "S3A", "TMA_GLOSA"))
        ' A client the service doesn't know: the tema stays unsent and the answer is logged.
        Assert.Contains("El cliente 33333333-3 no esta registrado para la compania 4 -- Equivalencia Tema -- S3B", log)
        Assert.Equal("0", Entorno.Dato(Base, "Temas", "EQUIVALENCIA", "S3B", "ENVIADO"))
    End Sub

    <Fact>
    Public Sub consultarEstadoTemas_GuardaLosCodigosDeAmbasCompanias()
        ' One tema per company, 4 and 6, each with its own code, so the run has to handle both
        ' companies.
        For Each tema As String() In {New String() {"S4A", "4", "MT90001"}, New String() {"S4B", "6", "MT90002"}}
            Entorno.Fila(Base, "Temas", "EQUIVALENCIA", tema(0), "COMPANIA", tema(1), "ENVIADO", "1")
            ' The published tema is unread (LEIDO 0) and carries its XML in the tempuri.org
            ' namespace; after the run its code must reach Base and the row must become read.
            Entorno.Fila(Intermedia, "Temas", "EQUIVALENCIA", tema(0), "COMPANIA", tema(1), "TMA_COD_MEGATIME", tema(2), "LEIDO", "0",
                         "XML", "<tema xmlns=""http://tempuri.org/""><EQUIVALENCIA>" & tema(0) & "</EQUIVALENCIA><COMPANIA>" & tema(1) & "</COMPANIA></tema>")
        Next
        E.Ejecutar("consultarEstadoTemas")
        Assert.Equal("MT90001", Entorno.Dato(Base, "Temas", "EQUIVALENCIA", "S4A", "TMA_COD_MEGATIME"))
        Assert.Equal("MT90002", Entorno.Dato(Base, "Temas", "EQUIVALENCIA", "S4B", "TMA_COD_MEGATIME"))
        Assert.Equal("1", Entorno.Dato(Intermedia, "Temas", "EQUIVALENCIA", "S4A", "LEIDO"))
        Assert.Equal("1", Entorno.Dato(Intermedia, "Temas", "EQUIVALENCIA", "S4B", "LEIDO"))
    End Sub

    <Fact>
    Public Sub BuscarNuevaOrdenesSolleto_PublicaLaOrdenConSusDetalles()
        ' The order number "S5A-2" has version 2, while its details are keyed by "S5A", the number
        ' without the suffix.
        ClienteRegistrado("44444444-4", "4")
        Orden("S5A-2", "2", "44444444-4")
        Detalle("S5A", "1")
        Detalle("S5A", "2")
        E.Ejecutar("BuscarNuevaOrdenesSolleto")
        Assert.Equal("1", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S5A-2", "ENVIADO"))
        Dim publicada As New Xml.XmlDocument
        ' The published order's XML is stored in its Intermedia row; both detail lines must be
        ' inside, with S5A-1 first, the order in which they were added.
        publicada.LoadXml(Entorno.Dato(Intermedia, "Ordenes", "ORD_NRO", "S5A-2", "XML"))
        Assert.Equal(2, publicada.GetElementsByTagName("DetalleOrden").Count)
        Assert.Equal("S5A-1", publicada.GetElementsByTagName("DET_ORDIDAGM")(0).InnerText)
    End Sub

    <Fact>
    Public Sub BuscarNuevaOrdenesSolleto_OrdenesQueNoSePublican()
        ' Five orders share one run, so the test also shows that one order's failure does not stop
        ' the rest; S5F is the order that goes through normally.
        ClienteRegistrado("55555555-5", "4")
        ' Already held by the service: marked as sent all the same.
        Orden("S5B-1", "1", "55555555-5")
        Detalle("S5B", "1")
        ' A read row with the same number in Intermedia stands for an order the service already
        ' holds.
        Entorno.Fila(Intermedia, "Ordenes", "ORD_NRO", "S5B-1", "COMPANIA", "4", "LEIDO", "1")
        ' No detail lines: the detail procedure answers cod_error.
        Orden("S5C-1", "1", "55555555-5")
        ' No "-" in the number: logged, and the orders after it still go.
        Orden("S5D", "1", "55555555-5")
        ' A client the service doesn't know.
        Orden("S5E-1", "1", "66666666-6")
        Detalle("S5E", "1")
        Orden("S5F-1", "1", "55555555-5")
        Detalle("S5F", "1")
        Dim log As String = E.Ejecutar("BuscarNuevaOrdenesSolleto")
        Assert.Equal("1", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S5B-1", "ENVIADO"))
        Assert.Contains("No coinciden los detalles de la orden: S5C-1", log)
        Assert.Equal("0", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S5C-1", "ENVIADO"))
        ' "[^[]*" allows any text before " Orden Numero:S5D" without running into the next line's
        ' "[" timestamp, and the newline right after S5D rules out a longer number.
        Assert.Matches("Orden con error : [^[]* Orden Numero:S5D\r?\n", log)
        Assert.Equal("0", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S5D", "ENVIADO"))
        ' The logged number is "S5E", without the "-1" version suffix.
        Assert.Contains(" No registra Orden Base Intermedia: El cliente 66666666-6 no esta registrado para la compania 4 Orden Numero:S5E", log)
        Assert.Equal("0", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S5E-1", "ENVIADO"))
        Assert.Equal("1", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S5F-1", "ENVIADO"))
    End Sub

    <Fact>
    Public Sub consultaestadosOrdenes_GuardaEstadoYMotivo()
        ' 600 characters, more than the 499 kept according to the check below.
        Dim motivo As New String("x"c, 600)
        For Each orden As String() In {New String() {"S6A-1", "4"}, New String() {"S6B-2", "6"}}
            ' Substring(4) takes what follows "S6A-" or "S6B-": "S6A-1" gives version "1" and
            ' "S6B-2" gives "2".
            Entorno.Fila(Base, "Ordenes", "ORD_NRO", orden(0), "order_version", orden(0).Substring(4), "COMPANIA", orden(1), "ENVIADO", "1")
            Entorno.Fila(Intermedia, "Ordenes", "ORD_NRO", orden(0), "COMPANIA", orden(1), "ORD_ESTADO", "1", "LEIDO", "0",
                         "XML", "<orden xmlns=""http://tempuri.org/""><ORD_NRO>" & orden(0) & "</ORD_NRO><ORD_ESTADO>1</ORD_ESTADO><COMPANIA>" & orden(1) & "</COMPANIA></orden>")
        Next
        ' Only S6A-1 gets a decision row, with state 3 and the long reason; S6B-2 has none.
        Entorno.Fila(Intermedia, "Decisiones", "ORD_NRO", "S6A-1", "ORD_ESTADO", "3", "EXPLICACION", motivo)
        E.Ejecutar("consultaestadosOrdenes")
        Assert.Equal("3", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S6A-1", "ORD_ESTADO"))
        ' Reasons over 499 characters are cut to 499.
        Assert.Equal(motivo.Substring(0, 499), Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S6A-1", "noh_biztvMotivoRechazo"))
        ' Without a decision, company 6's order keeps its published state and an empty reason.
        Assert.Equal("1", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S6B-2", "ORD_ESTADO"))
        Assert.Equal("", Entorno.Dato(Base, "Ordenes", "ORD_NRO", "S6B-2", "noh_biztvMotivoRechazo"))
        ' Both orders end up read, whether or not a decision existed for them.
        Assert.Equal("1", Entorno.Dato(Intermedia, "Ordenes", "ORD_NRO", "S6A-1", "LEIDO"))
        Assert.Equal("1", Entorno.Dato(Intermedia, "Ordenes", "ORD_NRO", "S6B-2", "LEIDO"))
    End Sub

    <Fact>
    Public Sub BuscarNuevasParrillas_GuardaYConfirmaSoloLasGuardadas()
        Entorno.Fila(Intermedia, "Parrillas", "COMPANIA", "4", "LEIDO", "0", "PARRID", "7001", "PARR_CANAL", "Canal S7", "PARR_FEC_DESDE", "2026-12-21T00:00:00")
        Entorno.Fila(Intermedia, "DetallesParrilla", "PARRID", "7001", "DET_PARRID", "70011", "PRG_CODMEGATIME", "P7", "DET_PARR_HORA_INI", "2026-12-21T21:00:00")
        ' Without its ID the grid can't be stored: status 1, and the service is not told.
        Entorno.Fila(Intermedia, "Parrillas", "COMPANIA", "4", "LEIDO", "0", "PARR_CANAL", "Sin ID")
        ' The run stores and confirms grid 7001, while the grid without a PARRID must stay LEIDO
        ' 0.
        E.Ejecutar("BuscarNuevasParrillas")
        Assert.Equal("Canal S7", Entorno.Dato(Base, "Parrillas", "PARRID", "7001", "PARR_CANAL"))
        Assert.Equal("P7", Entorno.Dato(Base, "DetallesParrilla", "DET_PARRID", "70011", "PRG_CODMEGATIME"))
        Assert.Equal("7001", Entorno.Dato(Base, "DetallesParrilla", "DET_PARRID", "70011", "PARRID"))
        Assert.Equal("1", Entorno.Dato(Intermedia, "Parrillas", "PARRID", "7001", "LEIDO"))
        ' This grid is looked up by PARR_CANAL because it has no PARRID.
        Assert.Equal("0", Entorno.Dato(Intermedia, "Parrillas", "PARR_CANAL", "Sin ID", "LEIDO"))
    End Sub

    <Fact>
    Public Sub BuscaProgramas_LlevaLosProgramasALaBase()
        ' One program for company 4 and one for company 9; only the company 4 program may arrive
        ' in Base.
        Entorno.Fila(Intermedia, "Programas", "COMPANIA", "4", "PRG_CODMEGATIME", "S8", "PRG_NOMBRE", "Programa S8", "CANAL", "Canal 4")
        Entorno.Fila(Intermedia, "Programas", "COMPANIA", "9", "PRG_CODMEGATIME", "S8-9", "PRG_NOMBRE", "Otra compania")
        E.Ejecutar("BuscaProgramas")
        Assert.Equal("Programa S8", Entorno.Dato(Base, "Programas", "PRG_CODMEGATIME", "S8", "PRG_NOMBRE"))
        ' Filas is used directly because Dato's Single() would throw when no row matches.
        Assert.Empty(Base.Filas("Programas", "PRG_CODMEGATIME", "S8-9"))
    End Sub

    <Fact>
    Public Sub GrabarLog_AgregaLineasConFechaYHora()
        ' GrabarLog gets an explicit file path here instead of the daily Log_*.txt.
        Dim archivo As String = Path.Combine(E.Carpeta, "S9.txt")
        ' Two separate processes write to the same file, so two lines show that the second call
        ' appended instead of overwriting.
        E.Ejecutar("GrabarLog", archivo, "primera")
        E.Ejecutar("GrabarLog", archivo, "segunda")
        Dim lineas() As String = File.ReadAllLines(archivo)
        Assert.Equal(2, lineas.Length)
        ' Each line is "[" plus a 14-digit timestamp, then "] " and the message, the same format
        ' the service test parses.
        Assert.Matches("^\[\d{14}\] primera$", lineas(0))
        Assert.Matches("^\[\d{14}\] segunda$", lineas(1))
    End Sub

    <Fact>
    Public Sub GrabarLog_SinPoderEscribir_UsaElArchivoDeErrores()
        ' The folder no/existe is never created, so the write fails and the entry goes to
        ' Errores.txt in the process's working folder, E.Carpeta.
        E.Ejecutar("GrabarLog", Path.Combine(E.Carpeta, "no", "existe", "log.txt"), "perdido")
        Assert.StartsWith("Error inesperado:  ", File.ReadAllText(Path.Combine(E.Carpeta, "Errores.txt")))
    End Sub

    <Fact>
    Public Sub Instalador_InstalaElServicioComoNetworkService()
        ' The installer runs in this process inside a TransactedInstaller, and the assemblypath
        ' parameter points it at the built executable in Salida.
        Using instalador As New SWSolletoIntermedia.Instalador, transaccion As New Configuration.Install.TransactedInstaller
            transaccion.Installers.Add(instalador)
            transaccion.Context = New Configuration.Install.InstallContext(Nothing, New String() {"/assemblypath=" & Path.Combine(Entorno.Salida, "SWSolletoIntermedia.exe")})
            transaccion.Install(New Collections.Hashtable)
            ' Single() fails the test unless Instalador holds exactly one ServiceInstaller, and
            ' likewise exactly one ServiceProcessInstaller below.
            Dim servicio = instalador.Installers.OfType(Of ServiceProcess.ServiceInstaller)().Single()
            Assert.Equal("Servicio Solleto Intermedia 2014", servicio.ServiceName)
            Assert.Equal(ServiceProcess.ServiceAccount.NetworkService, instalador.Installers.OfType(Of ServiceProcess.ServiceProcessInstaller)().Single().Account)
        End Using
    End Sub

End Class
