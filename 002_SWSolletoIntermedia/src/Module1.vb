''' <summary>
''' Runs one pass of a batch job that registers and checks records through a single Funciones object
''' and logs each step. It reads a log folder from the app settings and builds one daily log file
''' name. It then calls seven steps in a fixed order: clients, topics, topic status, new orders,
''' order status, new grids, and programs. A log line is written before and after each step. If a
''' step throws and does not catch its own exception, Main ends and the later steps do not run.
''' </summary>
Module Module1

    Sub Main()
        Dim obj As New Funciones
        Dim fecha As String
        Dim RutaLog As String

        ' The setting is joined straight to "Log_", so it needs a trailing path separator for the
        ' file to land inside the folder.
        RutaLog = System.Configuration.ConfigurationManager.AppSettings("Archivolog")


        ' Slashes and dashes are removed from the short date, so a d/M/yyyy culture yields only
        ' digits. The date is taken once, so a run that crosses midnight keeps logging to the
        ' first day's file.
        fecha = FormatDateTime(Now(), DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Se inicia el proceso del servicio.")

        'Registro de nuevos clientes 
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Voy a registrar nuevos clientes")
        obj.RegistrarClientes()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Retorno de registrar nuevos clientes")

        'Registro de nuevos temas
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Voy a registrar los temas nuevos")
        obj.Registrar_TEMA()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Retorno de registrar los temas nuevos")

        'Consultar el estado de los temas
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Voy a consultar el estado de los Temas")
        obj.consultarEstadoTemas()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Retorno de consultar el estado de los  Temas")

        '----Buscar nuevas Ordenes
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "voy a registrar las nuevas Ordenes")
        obj.BuscarNuevaOrdenesSolleto()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Retorno registrar las nuevas Ordenes")

        '----Consultar Estado de Ordenes
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "voy a Consultar Estado de Ordenes")
        obj.consultaestadosOrdenes()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Retorno Consultar Estado de Ordenes")

        '----Actualizar las nuevas parrillas en la DB Tabla:Parrillas
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Voy a buscar Nuevas Parrillas")
        obj.BuscarNuevasParrillas()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "retorno de buscar Nuevas Parrillas")

        '---Buscar nuevos programas

        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Voy a buscar nuevos Programas")
        obj.BuscaProgramas()
        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Retorno de buscar nuevos Programas")

        obj.GrabarLog(RutaLog & "Log_" & fecha & ".txt", "Se termina el proceso del servicio.")

    End Sub

End Module
