' Synchronises advertising data between a local database, reached through Coneccion with the
' BASESOLLETO connection setting, and the dbintermedia web service. Orders, themes and clients
' flow outward: rows come from stored procedures, become service objects, are published, and on
' success a status procedure writes the result back. Programs, grids and order and theme states
' flow inward: the service is queried, each item is written locally, and then the item is
' confirmed back to the service. Each public method stands alone, catches its own errors and
' appends them to a daily log file through GrabarLog. Every stored procedure parameter set is
' built as an XML document by BrareTix.Parametros.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Xml


Public Class Funciones

    ''' <summary>
    ''' Read once when the instance is built; a missing setting converts from Nothing to 0. It is
    ''' the company id sent on every status query and program lookup.
    ''' </summary>
    Private IDInitiative As Integer = CType(System.Configuration.ConfigurationSettings.AppSettings.Get("IDInitiative"), Integer)
    Private IDFCB As Integer = CType(System.Configuration.ConfigurationSettings.AppSettings.Get("IDFCB"), Integer)
    Private FCB As String = System.Configuration.ConfigurationSettings.AppSettings.Get("FCB")
    ''' <summary>
    ''' Used as a raw prefix: the log name is PathArchivo &amp; "Log_" &amp; fecha &amp; ".txt", so
    ''' the setting must end with a path separator to land inside a folder.
    ''' </summary>
    Private PathArchivo As String = System.Configuration.ConfigurationSettings.AppSettings.Get("Archivolog")
    Private Param As New BrareTix.Parametros
    Private fecha As String
    Private objErrores As New BrareTix.Errores
    ''' <summary>
    ''' Only the exact value "SI" turns on the extra logging of whole datasets and service replies.
    ''' </summary>
    Private RevisaDatos As String = System.Configuration.ConfigurationSettings.AppSettings.Get("RevisaDatos")
    Private BASESOLLETO As String = System.Configuration.ConfigurationSettings.AppSettings.Get("BASESOLLETO")
    ''' <summary>
    ''' One connection helper is shared by every method; every stored procedure call goes through it
    ''' with BASESOLLETO as the target.
    ''' </summary>
    Private objconn As New Coneccion
    ''' <summary>
    ''' Publishes pending advertising orders: one header row per order, its detail rows from a
    ''' second procedure, one service call per order, then a status write-back. A failure inside one
    ''' order is logged and the loop moves on to the next header row.
    ''' </summary>
    Public Sub BuscarNuevaOrdenesSolleto()
        ' Each public method recomputes this. With a short date such as dd/MM/yyyy, the slashes or
        ' dashes are removed, leaving eight digits, so each day writes to its own log file.
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim ds As DataSet
        Dim contorden As Integer
        Dim x As Integer
        Dim orden As dbintermedia.orden
        Dim detallesorden As dbintermedia.DetalleOrden
        Dim programa As dbintermedia.Programa
        Dim tema As dbintermedia.Tema
        Dim dst As DataSet
        Dim parametros As BrareTix.Parametros
        Dim i As Integer
        Dim resultado As dbintermedia.Resultado
        Dim wsServicios As dbintermedia.Service
        Dim ordendetalles() As dbintermedia.DetalleOrden
        Dim Agencia As dbintermedia.Agencia
        Dim cliente As dbintermedia.cliente
        Dim pos As Integer

        Try
            wsServicios = New dbintermedia.Service
            ' A single orden instance is reused for every header row; each field below is
            ' reassigned per row, and Detalles is replaced before publishing.
            orden = New dbintermedia.orden
            parametros = New BrareTix.Parametros
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Antes de Caer")
            ' An empty parameter string is passed because the header procedure takes no input; its
            ' first table holds one row per order to send.
            dst = objconn.executeSPDatos("BiztvsincOrdenPublicidad", "", BASESOLLETO)
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Despues de Caer")

            If RevisaDatos = "SI" Then
                GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Estado FCB: " & FCB)
                GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Ordenes SolleTo: " & dst.GetXml)
            End If

            ' Everything inside this loop is wrapped per row, so an exception in any unguarded
            ' conversion below skips only that order.
            For i = 0 To dst.Tables(0).Rows.Count - 1

                Try
                    Agencia = New dbintermedia.Agencia

                    ' A missing column, or an assignment that throws, drops into the catch and the
                    ' agency id becomes 1. The string fields below fall back to an empty string
                    ' the same way.
                    Try
                        Agencia.AGNID = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("AGNID").ToString), 0, dst.Tables(0).Rows(i).Item("AGNID").ToString)

                    Catch ex As Exception
                        Agencia.AGNID = 1
                    End Try
                    Try
                        Agencia.AGN_RUT = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("AGNC_RUT").ToString), "", dst.Tables(0).Rows(i).Item("AGNC_RUT").ToString)
                    Catch ex As Exception
                        Agencia.AGN_RUT = ""
                    End Try

                    orden.Agencia = Agencia

                    Try
                        orden.ORD_NRO = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_NRO").ToString), "", dst.Tables(0).Rows(i).Item("ORD_NRO").ToString)
                    Catch ex As Exception
                        orden.ORD_NRO = ""
                    End Try
                    orden.ORD_ESTADO = "1"
                    Try
                        orden.ORD_FEC = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_FEC").ToString), "", dst.Tables(0).Rows(i).Item("ORD_FEC").ToString)
                    Catch ex As Exception
                        orden.ORD_FEC = ""
                    End Try
                    Try
                        orden.ORD_NRO_AR = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_NRO_AR").ToString), "", dst.Tables(0).Rows(i).Item("ORD_NRO_AR").ToString)
                    Catch ex As Exception
                        orden.ORD_NRO_AR = ""
                    End Try
                    ' These assignments have no guard of their own. A missing column here throws
                    ' to the per-row catch, and the order is not published.
                    orden.MOTIVO_AR = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("MOTIVO_AR").ToString), "", dst.Tables(0).Rows(i).Item("MOTIVO_AR").ToString)
                    orden.AGNM_RUT = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("AGNM_RUT").ToString), "", dst.Tables(0).Rows(i).Item("AGNM_RUT").ToString)
                    orden.ORD_AGNM_USR = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_AGNM_RESP").ToString), "", dst.Tables(0).Rows(i).Item("ORD_AGNM_RESP").ToString)
                    orden.ORD_AGNM_RESP = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_AGNM_RESP").ToString), "", dst.Tables(0).Rows(i).Item("ORD_AGNM_RESP").ToString)
                    cliente = New dbintermedia.cliente
                    cliente.CLT_RUT = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("CLT_RUT").ToString), "", dst.Tables(0).Rows(i).Item("CLT_RUT").ToString)
                    cliente.CLT_RAZON_SOCIAL = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_CLIENTE").ToString), "", dst.Tables(0).Rows(i).Item("ORD_CLIENTE").ToString)
                    orden.Cliente = cliente
                    orden.ORD_MEDIO = "Television"
                    orden.ORD_CANAL = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_CANAL").ToString), "", dst.Tables(0).Rows(i).Item("ORD_CANAL").ToString)
                    orden.ORD_EJEC_CANAL = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_EJEC_CANAL").ToString), "", dst.Tables(0).Rows(i).Item("ORD_EJEC_CANAL").ToString)
                    Try
                        ' A missing zone column falls back to "RED NACIONAL"; a DBNull value
                        ' yields an empty string through ToString instead.
                        orden.ORD_PARR_ZONA = dst.Tables(0).Rows(i).Item("ORD_PARR_ZONA").ToString
                    Catch ex As Exception
                        orden.ORD_PARR_ZONA = "RED NACIONAL"
                    End Try
                    orden.ORD_SOPORTE = "NINGUNO"
                    orden.ORD_OBSERVACIONES = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_OBSERVACIONES").ToString), "", dst.Tables(0).Rows(i).Item("ORD_OBSERVACIONES").ToString)
                    orden.ORD_CONTRATO = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_CONTRATO").ToString), "", dst.Tables(0).Rows(i).Item("ORD_CONTRATO").ToString)
                    orden.ORD_PERIODO = IIf(IsDBNull(dst.Tables(0).Rows(i).Item("ORD_PERIODO").ToString), "", dst.Tables(0).Rows(i).Item("ORD_PERIODO").ToString)

                    Try
                        orden.ORD_PRESUPUESTO = dst.Tables(0).Rows(i).Item("ORD_PRESUPUESTO").ToString
                    Catch ex As Exception
                        orden.ORD_PRESUPUESTO = "0"
                    End Try
                    Try
                        orden.ORD_PRODUCTO = dst.Tables(0).Rows(i).Item("ORD_PRODUCTO").ToString
                    Catch ex As Exception
                        orden.ORD_PRODUCTO = ""
                    End Try
                    Try
                        orden.ORD_CAMPANA = dst.Tables(0).Rows(i).Item("ORD_CAMPANA").ToString
                    Catch ex As Exception
                        orden.ORD_CAMPANA = ""
                    End Try
                    Try
                        ' An empty or non-numeric value makes CInt throw, and the type then falls
                        ' back to 1.
                        orden.ORD_TIPO_PUBLICIDAD = CInt(dst.Tables(0).Rows(i).Item("ORD_TIPO_PUBLICIDAD").ToString)
                    Catch ex As Exception
                        orden.ORD_TIPO_PUBLICIDAD = "1"
                    End Try
                    ' Unlike the fields above, a bad or empty COMPANIA value is not caught here.
                    ' It aborts this order through the per-row catch.
                    orden.COMPANIA = CInt(dst.Tables(0).Rows(i).Item("COMPANIA").ToString)
                    orden.CONTROL_ESTADO = "1"

                    ordendetalles = Nothing
                    ' The order number carries a version after its last dash. For "1234-2", pos is
                    ' 4 and Substring(0, 4) gives "1234", the id the detail procedure expects. If
                    ' there is no dash, pos is -1, Substring throws, and the row ends in the
                    ' per-row catch.
                    pos = orden.ORD_NRO.LastIndexOf("-")
                    parametros.Limpiar()
                    parametros.Agregar("ordID", orden.ORD_NRO.Substring(0, pos))

                    ds = objconn.executeSPDatos("BiztvsincDetOrdenPublicidad", parametros.GeneraDocXML("parametros"), BASESOLLETO)
                    ' A cod_error element in the returned XML means the detail lookup failed. The
                    ' order is then only logged and is not published.
                    If revisaerrores(ds) = True Then
                        contorden = ds.Tables(0).Rows.Count
                        ' ordendetalles was set to Nothing above, so this creates a fresh array
                        ' sized to the detail rows. For 3 rows it has indices 0 to 2; with 0 rows
                        ' the bound is -1, giving an empty array, and the order is published with
                        ' no details.
                        ReDim Preserve ordendetalles(contorden - 1)
                        GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Orden Numero para detalles: " & orden.ORD_NRO.Substring(0, pos))
                        GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " detalles: " & ds.GetXml)
                        For x = 0 To ds.Tables(0).Rows.Count - 1
                            detallesorden = New dbintermedia.DetalleOrden
                            tema = New dbintermedia.Tema
                            programa = New dbintermedia.Programa
                            ' CLng, CStr and CDate throw on DBNull or unconvertible values, and
                            ' one bad detail row discards the whole order. Only the program code,
                            ' tariff and channel grid id have fallbacks.
                            detallesorden.ORDID = CLng(ds.Tables(0).Rows(x).Item("ORDID"))
                            tema.TMA_COD_MEGATIME = CStr(ds.Tables(0).Rows(x).Item("TMA_COD_MEGATIME"))
                            detallesorden.tema = tema
                            Try
                                programa.PRG_CODMEGATIME = CStr(ds.Tables(0).Rows(x).Item("PRG_CODMEGATIME"))
                            Catch ex As Exception
                                programa.PRG_CODMEGATIME = "0"
                            End Try

                            detallesorden.programa = programa
                            detallesorden.DET_ORDIDAGM = CStr(ds.Tables(0).Rows(x).Item("DET_ORDIDAGM"))
                            detallesorden.DET_ORD_FEC = CDate(ds.Tables(0).Rows(x).Item("DET_ORD_FEC"))
                            detallesorden.DET_ORD_HORARIO = CDate(ds.Tables(0).Rows(x).Item("DET_ORD_HORARIO"))
                            Try
                                detallesorden.DET_ORD_TARIFA = CStr(ds.Tables(0).Rows(x).Item("DET_ORD_TARIFA"))
                            Catch ex As Exception
                                detallesorden.DET_ORD_TARIFA = ""
                            End Try

                            Try
                                detallesorden.DET_PARRID_CANAL = CStr(ds.Tables(0).Rows(x).Item("DET_PARRID_CANAL"))
                            Catch ex As Exception
                                detallesorden.DET_PARRID_CANAL = ""
                            End Try

                            detallesorden.DET_ORD_VALOR = CLng(ds.Tables(0).Rows(x).Item("DET_ORD_VALOR"))
                            ' Position is always sent as 0; the source rows carry no value for it.
                            detallesorden.DET_ORD_UBICACION = 0
                            ordendetalles(x) = detallesorden
                        Next
                        orden.Detalles = ordendetalles


                        ' Estado 0 is the success code checked below; DESCRIPCION carries the
                        ' service's message in either case.
                        resultado = wsServicios.PublicarOrdenes(orden)
                        If RevisaDatos = "SI" Then
                            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Ordenes SolleTo retorno base intermedia: " & resultado.DESCRIPCION & " - estado " & resultado.Estado & " orden numero: " & orden.ORD_NRO.Substring(0, pos))
                        End If
                        If resultado.Estado = 0 Then
                            If RevisaDatos = "SI" Then
                                GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Va a la base SolleTo " & orden.ORD_NRO)
                            End If
                            ' Order_ID is the number before the last dash. The version comes from
                            ' the header row's order_version column, not from the text after the
                            ' dash.
                            parametros.Limpiar()
                            parametros.Agregar("Order_ID", orden.ORD_NRO.Substring(0, pos))
                            parametros.Agregar("Order_version", dst.Tables(0).Rows(i).Item("order_version").ToString)
                            objconn.executeSPDatos("BiztvsincOrdenPublicidad_status", parametros.GeneraDocXML("ORDEN"), BASESOLLETO)
                        Else
                            ' The reply is compared as exact text. When it reports that the order
                            ' is already in process, the same status write-back as a success runs.
                            If resultado.DESCRIPCION = "Ha ecorrido un error. La orden ya se Encuentra en proceso" Then
                                parametros.Limpiar()
                                parametros.Agregar("Order_ID", orden.ORD_NRO.Substring(0, pos))
                                parametros.Agregar("Order_version", dst.Tables(0).Rows(i).Item("order_version").ToString)
                                objconn.executeSPDatos("BiztvsincOrdenPublicidad_status", parametros.GeneraDocXML("ORDEN"), BASESOLLETO)
                            Else
                                ' Any other failure is only logged; no status procedure is called
                                ' for this order.
                                GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " No registra Orden Base Intermedia: " & resultado.DESCRIPCION & " Orden Numero:" & orden.ORD_NRO.Substring(0, pos))
                            End If
                        End If
                    Else
                        ' Reached when revisaerrores found a cod_error node in the detail result.
                        GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "No coinciden los detalles de la orden: " & orden.ORD_NRO)

                    End If
                Catch ex As Exception
                    GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Orden con error : " & ex.Message & " Orden Numero:" & orden.ORD_NRO)
                End Try
            Next
        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Busca Ordenes SolleTo: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the program catalogue from the service into the local database, one
    ''' sp_SincronizaProgramas call per program row. A single try surrounds the loop, so the first
    ''' failing row stops all remaining rows.
    ''' </summary>
    Public Sub BuscaProgramas()
        Dim i As Integer
        Dim parametros As BrareTix.Parametros
        Dim dst As DataSet
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim wsServicios As dbintermedia.Service
        Try

            wsServicios = New dbintermedia.Service
            parametros = New BrareTix.Parametros
            ' The lookup is filtered by the IDInitiative setting.
            dst = wsServicios.ConsultaProgramas(IDInitiative)

            If dst.Tables(0).Rows.Count() > 0 Then
                For i = 0 To dst.Tables(0).Rows.Count() - 1
                    parametros.Limpiar()
                    ' Every column passes through ToString, so DBNull values reach the procedure
                    ' as empty strings; a missing column throws and ends the loop.
                    parametros.Agregar("PRG_CODMEGATIME", dst.Tables(0).Rows(i).Item("PRG_CODMEGATIME").ToString)
                    parametros.Agregar("PRG_GENERO", dst.Tables(0).Rows(i).Item("PRG_GENERO").ToString)
                    parametros.Agregar("PRG_SUBGENERO", dst.Tables(0).Rows(i).Item("PRG_SUBGENERO").ToString)
                    parametros.Agregar("PRG_PADRE", dst.Tables(0).Rows(i).Item("PRG_PADRE").ToString)
                    parametros.Agregar("PRG_IDCANAL", dst.Tables(0).Rows(i).Item("PRG_IDCANAL").ToString)
                    parametros.Agregar("CANAL", dst.Tables(0).Rows(i).Item("CANAL").ToString)
                    parametros.Agregar("PRG_NOMBRE", dst.Tables(0).Rows(i).Item("PRG_NOMBRE").ToString)
                    parametros.Agregar("PRG_FONDO", dst.Tables(0).Rows(i).Item("PRG_FONDO").ToString)
                    parametros.Agregar("PRG_TITULO", dst.Tables(0).Rows(i).Item("PRG_TITULO").ToString)
                    parametros.Agregar("PRG_COMENTARIOS", dst.Tables(0).Rows(i).Item("PRG_COMENTARIOS").ToString)
                    parametros.Agregar("PRG_LOGO", dst.Tables(0).Rows(i).Item("PRG_LOGO").ToString)
                    objconn.executeSPDatos("sp_SincronizaProgramas", parametros.GeneraDocXML("programa"), BASESOLLETO)

                Next
            End If
        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Programas: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Confirms one theme state back to the service. Errors are logged and not rethrown, so the
    ''' loops in consultarEstadoTemas continue with the next theme.
    ''' </summary>
    Public Sub CambiarEstadoTemas(ByVal tema As dbintermedia.Tema)
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Try
            Dim wsservicio As New dbintermedia.Service
            wsservicio.CambiarEstadoTemas(tema)

        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Busca Parrillas: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Buscar nuevas parrillas
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BuscarNuevasParrillas()
        ' Pulls grids whose state changed for the IDInitiative company, stores each as XML through
        ' BiztvsincParrilla, and confirms only those the procedure accepts. The inner and outer
        ' catches log the same text; an error in one grid stops the rest.
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim i As Integer
        Dim consulta As dbintermedia.Consulta
        Dim parametros As BrareTix.Parametros
        Dim dst As DataSet
        Dim resultadoparrilla As dbintermedia.Respuesta_Parrilla
        Dim wsservicio As dbintermedia.Service
        Dim serializador As XmlSerializer
        Dim sw As System.IO.StringWriter
        Dim doc As XmlDocument
        Try
            wsservicio = New dbintermedia.Service
            consulta = New dbintermedia.Consulta
            parametros = New BrareTix.Parametros

            Try
                consulta.IDCOMPANIA = IDInitiative
                resultadoparrilla = wsservicio.ConsultarEstadoParrillas(consulta)
                ' An empty parrillas array skips the loop. A Nothing array throws and is logged by
                ' the inner catch.
                For i = 0 To resultadoparrilla.parrillas.Length - 1
                    sw = New System.IO.StringWriter
                    doc = New XmlDocument
                    ' A serializer is built per item from its runtime type, so each grid
                    ' serialises with its own element names.
                    serializador = New XmlSerializer(resultadoparrilla.parrillas(i).GetType)
                    serializador.Serialize(sw, resultadoparrilla.parrillas(i))
                    ' A StringWriter produces a declaration reading utf-16. That text is swapped
                    ' for iso-8859-1 before the string is parsed into the document, so the XML
                    ' passed on declares that encoding.
                    doc.InnerXml = sw.ToString().Replace("encoding=""utf-16""", "encoding=""iso-8859-1""")
                    ' The default namespace declaration added by the web service proxy is
                    ' stripped, so the procedure receives unqualified element names.
                    doc.InnerXml = doc.InnerXml.Replace("xmlns=""http://tempuri.org/""", "")
                    ' The XML text itself is the command input here, through executeSPDatosText,
                    ' rather than a Parametros document.
                    dst = objconn.executeSPDatosText("BiztvsincParrilla", doc.OuterXml, BASESOLLETO)

                    ' Only a status of 0 in the first result row triggers the confirmation to the
                    ' service. If no row comes back, Rows(0) throws and the remaining grids are
                    ' skipped.
                    If dst.Tables(0).Rows(0).Item("status") = 0 Then
                        wsservicio.CambiarEstadoParrilla(resultadoparrilla.parrillas(i), consulta)
                    End If
                Next
            Catch ex As Exception
                GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Busca Parrillas: " & ex.Message)
            End Try

        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Busca Parrillas: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Publishes pending themes from BiztvsincTemas and marks each published one through
    ''' BiztvsincTemas_status, keyed by its EQUIVALENCIA value.
    ''' </summary>
    Public Sub Registrar_TEMA()
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim i As Integer
        Dim wsServicios = New dbintermedia.Service
        ' The cliente and Agencia objects are created once and overwritten on each row. Each tema
        ' is published within its own iteration, before the next row changes them.
        Dim cliente = New dbintermedia.cliente
        Dim Agencia = New dbintermedia.Agencia
        Dim parametros As New BrareTix.Parametros
        Dim resultado As dbintermedia.Resultado
        Try
            Dim dst As DataSet = objconn.executeSPDatos("BiztvsincTemas", "", BASESOLLETO)
            If RevisaDatos = "SI" Then
                GrabarLog(PathArchivo & "Log_" & fecha & ".txt", " Temas SolleTo:  -" & dst.GetXml)
            End If

            ' Conversion errors in this block, such as CInt on an empty duration, reach the outer
            ' catch and stop all remaining themes. Only the publish and status steps below have a
            ' per-row catch.
            For i = 0 To dst.Tables(0).Rows.Count - 1
                Dim tema = New dbintermedia.Tema
                cliente.CLT_RUT = dst.Tables(0).Rows(i).Item("CLT_RUT").ToString
                cliente.CLT_RAZON_SOCIAL = dst.Tables(0).Rows(i).Item("CLT_RAZON_SOCIAL").ToString
                tema.Cliente = cliente
                tema.AGNM_RUT = dst.Tables(0).Rows(i).Item("AGNM_RUT").ToString
                tema.TMA_COD_AG_MEDIOS = dst.Tables(0).Rows(i).Item("TMA_COD_AG_MEDIOS").ToString
                Agencia.AGN_RUT = dst.Tables(0).Rows(i).Item("AGN_RUT").ToString
                tema.Agencia = Agencia
                tema.TMA_DURACION = CInt(dst.Tables(0).Rows(i).Item("TMA_DURACION").ToString)
                tema.TMA_GLOSA = dst.Tables(0).Rows(i).Item("TMA_GLOSA").ToString
                tema.TMA_COOPERADO = CInt(dst.Tables(0).Rows(i).Item("TMA_COOPERADO").ToString)
                tema.TMA_OBS = dst.Tables(0).Rows(i).Item("TMA_OBS").ToString
                tema.TMA_CALIDAD = dst.Tables(0).Rows(i).Item("TMA_CALIDAD").ToString
                tema.TMA_FEC_DESDE = dst.Tables(0).Rows(i).Item("TMA_FEC_DESDE").ToString
                tema.TMA_RUBRO = dst.Tables(0).Rows(i).Item("TMA_RUBRO").ToString
                tema.TMA_MARCA = dst.Tables(0).Rows(i).Item("TMA_MARCA").ToString
                tema.TMA_CAMPANA = dst.Tables(0).Rows(i).Item("TMA_CAMPANA").ToString
                tema.TMA_PRODUCTO = dst.Tables(0).Rows(i).Item("TMA_PRODUCTO").ToString
                tema.COMPANIA = Convert.ToInt32(dst.Tables(0).Rows(i).Item("COMPANIA").ToString)
                tema.CONTROL_ESTADO = dst.Tables(0).Rows(i).Item("CONTROL_ESTADO").ToString
                tema.EQUIVALENCIA = dst.Tables(0).Rows(i).Item("EQUIVALENCIA").ToString
                Try
                    resultado = wsServicios.PublicarTemas(tema)
                    ' Only Estado 0 writes the status back; the service description is logged
                    ' whatever the outcome.
                    If resultado.Estado = 0 Then
                        parametros.Limpiar()
                        parametros.Agregar("COPY_ID", tema.EQUIVALENCIA)

                        objconn.executeSPDatos("BiztvsincTemas_status", parametros.GeneraDocXML("TEMA"), BASESOLLETO)
                    End If
                    GrabarLog(PathArchivo & "Log_" & fecha & ".txt", resultado.DESCRIPCION & " -- Equivalencia Tema -- " & dst.Tables(0).Rows(i).Item("EQUIVALENCIA").ToString)
                Catch ex As Exception
                    GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Registrar tema: " & ex.Message & " -- Equivalencia  -- " & dst.Tables(0).Rows(i).Item("EQUIVALENCIA").ToString)
                End Try
            Next
        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Tema: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms one order state back to the service. Errors are logged and not rethrown, so the
    ''' caller's loop goes on.
    ''' </summary>
    Public Sub cambiarestadoOrden(ByVal orden As dbintermedia.orden)
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Try

            Dim wsservicio As New dbintermedia.Service

            wsservicio.CambiarEstadoOrden(orden)
        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Cambiar Estado Orden: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Cosulta estado de ordenes registradas.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub consultaestadosOrdenes()
        ' Runs two identical passes, first for IDInitiative and then for company id 6. Each
        ' returned order state is written locally and then confirmed to the service. An exception
        ' anywhere ends the method, and the second pass is skipped if the first fails.
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim i As Integer
        Dim consulta As dbintermedia.Consulta
        Dim parametros As BrareTix.Parametros
        Dim resultadoOrden As dbintermedia.Respuesta_Orden
        Dim wsservicio As dbintermedia.Service
        Try
            wsservicio = New dbintermedia.Service
            consulta = New dbintermedia.Consulta
            parametros = New BrareTix.Parametros
            consulta.IDCOMPANIA = IDInitiative
            resultadoOrden = wsservicio.ConsultarEstadoOrdenes(consulta)
            For i = 0 To resultadoOrden.Ordenes.Length - 1
                parametros.Limpiar()
                ' The order number is split at its last dash. "1234-2" gives Order_ID "1234" and
                ' Order_version "2"; a number without a dash makes Substring throw.
                parametros.Agregar("Order_ID", resultadoOrden.Ordenes(i).ORD_NRO.Substring(0, resultadoOrden.Ordenes(i).ORD_NRO.LastIndexOf("-")))
                parametros.Agregar("Order_version", resultadoOrden.Ordenes(i).ORD_NRO.Substring(resultadoOrden.Ordenes(i).ORD_NRO.LastIndexOf("-") + 1))
                parametros.Agregar("ORD_ESTADO", resultadoOrden.Ordenes(i).ORD_ESTADO)
                ' Rejection text is capped at 499 characters: a 600-character explanation keeps
                ' its first 499, and one of exactly 499 passes unchanged. A Nothing explanation
                ' throws here.
                If resultadoOrden.Ordenes(i).EXPLICACION.Length > 499 Then
                    parametros.Agregar("noh_biztvMotivoRechazo", resultadoOrden.Ordenes(i).EXPLICACION.Substring(0, 499))
                Else
                    parametros.Agregar("noh_biztvMotivoRechazo", resultadoOrden.Ordenes(i).EXPLICACION)
                End If
                objconn.executeSPDatos("BiztvsincOrdenPublicidad_status", parametros.GeneraDocXML("ORDEN"), BASESOLLETO)

                ' Confirmation happens only after the local status write has returned without
                ' error.
                cambiarestadoOrden(resultadoOrden.Ordenes(i))
            Next
            ' Same steps as the first pass, reusing the consulta object with only the company id
            ' changed.
            consulta.IDCOMPANIA = 6
            resultadoOrden = wsservicio.ConsultarEstadoOrdenes(consulta)
            For i = 0 To resultadoOrden.Ordenes.Length - 1
                parametros.Limpiar()
                parametros.Agregar("Order_ID", resultadoOrden.Ordenes(i).ORD_NRO.Substring(0, resultadoOrden.Ordenes(i).ORD_NRO.LastIndexOf("-")))
                parametros.Agregar("Order_version", resultadoOrden.Ordenes(i).ORD_NRO.Substring(resultadoOrden.Ordenes(i).ORD_NRO.LastIndexOf("-") + 1))
                parametros.Agregar("ORD_ESTADO", resultadoOrden.Ordenes(i).ORD_ESTADO)
                If resultadoOrden.Ordenes(i).EXPLICACION.Length > 499 Then
                    parametros.Agregar("noh_biztvMotivoRechazo", resultadoOrden.Ordenes(i).EXPLICACION.Substring(0, 499))
                Else
                    parametros.Agregar("noh_biztvMotivoRechazo", resultadoOrden.Ordenes(i).EXPLICACION)
                End If
                objconn.executeSPDatos("BiztvsincOrdenPublicidad_status", parametros.GeneraDocXML("ORDEN"), BASESOLLETO)
                cambiarestadoOrden(resultadoOrden.Ordenes(i))
            Next

        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Estado Orden: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors consultaestadosOrdenes for themes. For IDInitiative and then company id 6, it stores
    ''' each theme's code against its copy id through BiztvsincTemas_codifico, then confirms it
    ''' through CambiarEstadoTemas.
    ''' </summary>
    Public Sub consultarEstadoTemas()
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim i As Integer
        Dim consulta As dbintermedia.Consulta
        Dim parametros As BrareTix.Parametros
        Dim temasResp As dbintermedia.Respuesta_tema
        Dim wsservicio As dbintermedia.Service
        Try
            wsservicio = New dbintermedia.Service
            consulta = New dbintermedia.Consulta
            parametros = New BrareTix.Parametros
            consulta.IDCOMPANIA = IDInitiative
            temasResp = wsservicio.ConsultarEstadoTemas(consulta)
            For i = 0 To temasResp.Temas.Length - 1
                parametros.Limpiar()
                parametros.Agregar("COPY_ID", temasResp.Temas(i).EQUIVALENCIA)
                parametros.Agregar("TMA_COD_MEGATIME", temasResp.Temas(i).TMA_COD_MEGATIME)
                ' COPY_ID is the local key, taken from EQUIVALENCIA, and TMA_COD_MEGATIME is the
                ' code assigned by the service.
                objconn.executeSPDatos("BiztvsincTemas_codifico", parametros.GeneraDocXML("TEMA"), BASESOLLETO)
                CambiarEstadoTemas(temasResp.Temas(i))

            Next
            consulta.IDCOMPANIA = 6
            temasResp = wsservicio.ConsultarEstadoTemas(consulta)
            For i = 0 To temasResp.Temas.Length - 1
                parametros.Limpiar()
                parametros.Agregar("COPY_ID", temasResp.Temas(i).EQUIVALENCIA)
                parametros.Agregar("TMA_COD_MEGATIME", temasResp.Temas(i).TMA_COD_MEGATIME)
                objconn.executeSPDatos("BiztvsincTemas_codifico", parametros.GeneraDocXML("TEMA"), BASESOLLETO)
                CambiarEstadoTemas(temasResp.Temas(i))

            Next

        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Estado Tema: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends pending clients from BiztvsincClientes to the service and marks each accepted one
    ''' through BiztvsincClientes_status. One try surrounds the loop, so the first failure stops the
    ''' remaining clients.
    ''' </summary>
    Public Sub RegistrarClientes()
        fecha = FormatDateTime(Now, DateFormat.ShortDate).Replace("-", "").Replace("/", "")
        Dim dst As DataSet

        Try
            Dim wsServicios = New dbintermedia.Service
            Dim resultado As dbintermedia.Resultado
            ' One cliente instance is refilled for every row and sent before the next row
            ' overwrites it.
            Dim cliente = New dbintermedia.cliente
            Dim parametros As New BrareTix.Parametros
            dst = objconn.executeSPDatos("BiztvsincClientes", "", BASESOLLETO)
            For Each objRow As DataRow In dst.Tables(0).Rows
                cliente.CLT_RUT = objRow("CLT_RUT").ToString
                cliente.CLT_RAZON_SOCIAL = objRow("CLT_RAZON_SOCIAL").ToString
                ' An empty or non-numeric COMPANIA makes CInt throw, ending the whole loop.
                cliente.COMPANIA = CInt(objRow("COMPANIA").ToString)
                cliente.EQUIVALENCIA = objRow("EQUIVALENCIA").ToString
                resultado = wsServicios.RegistrarClientes(cliente)
                ' Only Estado 0 marks the client; other replies leave it untouched and unlogged.
                If resultado.Estado = 0 Then
                    parametros.Limpiar()
                    parametros.Agregar("CLT_ID", cliente.EQUIVALENCIA)
                    objconn.executeSPDatos("BiztvsincClientes_status", parametros.GeneraDocXML("CLIENTE"), BASESOLLETO)
                End If

            Next

        Catch ex As Exception
            GrabarLog(PathArchivo & "Log_" & fecha & ".txt", "Error Estado Tema: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one line per call, shaped "[yyyyMMddHHmmss] message". The file is created if it does
    ''' not exist.
    ''' </summary>
    Public Sub GrabarLog(ByVal Archivo As String, ByVal Mensaje As String)

        Try

            'Se crea el archivo.txt
            Dim swErrores As New IO.StreamWriter(Archivo, True)

            'Se graba el Error
            swErrores.WriteLine("[" & DateTime.Now.ToString("yyyyMMddHHmmss") & "] " & Mensaje)

            'Se libera el componente
            swErrores.Close()

        Catch ex As Exception

            'Archivo de errores
            Dim strArchivoErrores = System.Configuration.ConfigurationManager.AppSettings("Arcerror")

            'Se crea el archivo.txt
            Dim swErrores = New IO.StreamWriter(strArchivoErrores, True)

            'Se graba el Error
            swErrores.Write("Error inesperado:  " & ex.Message)

            'Se libera el componente
            swErrores.Close()
        End Try
    End Sub
    ''' <summary>
    ''' revisa los parametros de retorno del SP 
    ''' </summary>
    ''' <param name="dsDatos">Tipo dataSet - parametros de retornos desde el sp</param>
    ''' <returns>Tipo boolean - verdadero si esta bien, falso si tiene errores.</returns>
    ''' <remarks></remarks>
    Public Function revisaerrores(ByVal dsDatos As DataSet) As Boolean
        ' Returns False when the dataset's XML holds any cod_error element, at any depth, and True
        ' otherwise. An empty dataset, or a cod_error column that is DBNull in every row, gives
        ' True, because GetXml leaves out null columns.
        Dim error_msg As String
        Dim node As System.Xml.XmlNode
        Dim xml As New System.Xml.XmlDocument
        xml.LoadXml(dsDatos.GetXml())
        node = xml.SelectSingleNode("//cod_error")
        If Not node Is Nothing Then
            ' When cod_error is present, a gls_error element is also required; if it is absent,
            ' SelectSingleNode returns Nothing and reading InnerText throws to the caller.
            error_msg = xml.SelectSingleNode("//gls_error").InnerText
            xml = Nothing
            Return False
        Else
            xml = Nothing
            Return True
        End If
    End Function

End Class
