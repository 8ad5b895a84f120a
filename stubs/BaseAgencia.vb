' Stand-in for the agency's SQL Server database (the BASESOLLETO connection string). It speaks the
' part of TDS that System.Data.SqlClient uses to call a stored procedure (PRELOGIN without
' encryption, LOGIN7, RPC with the one @StrXMLDatos parameter) on a loopback port, and runs the
' procedures that Funciones calls on the tables of agencia.xml.
Public Class BaseAgencia

    Private Shared ReadOnly Ucs2 As Encoding = Encoding.Unicode
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(1252)
    Private Shared ReadOnly Intercalacion() As Byte = {&H9, &H4, &HD0, &H0, &H34}
    Private Const TamanoPaquete As Integer = 4096

    Public ReadOnly Base As Tablas
    Private ReadOnly Escucha As TcpListener

    Public Sub New(ByVal Archivo As String, ByVal Puerto As Integer)
        Base = New Tablas(Archivo,
            "Clientes EQUIVALENCIA CLT_RUT CLT_RAZON_SOCIAL COMPANIA ENVIADO",
            "Temas EQUIVALENCIA CLT_RUT CLT_RAZON_SOCIAL AGNM_RUT TMA_COD_AG_MEDIOS AGN_RUT TMA_DURACION TMA_GLOSA TMA_COOPERADO TMA_OBS TMA_CALIDAD TMA_FEC_DESDE TMA_RUBRO TMA_MARCA TMA_CAMPANA TMA_PRODUCTO COMPANIA CONTROL_ESTADO ENVIADO TMA_COD_MEGATIME",
            "Ordenes " & ColumnasOrden & " ENVIADO ORD_ESTADO noh_biztvMotivoRechazo",
            "DetallesOrden ordID " & ColumnasDetalle,
            "Parrillas PARRID PARRID_CANAL PARRID_AGM PARR_CANAL PARR_ZONA PARR_PERIODO PARR_FEC_DESDE PARR_FEC_HASTA PARR_ESTADO PARR_CONTACTOS PARR_COMENTARIOS",
            "DetallesParrilla PARRID DET_PARRID DET_PARRID_CANAL DET_PARRID_AGM DET_PARR_FEC DET_PARR_HORA_INI DET_PARR_HORA_FIN DET_PARR_DIA_SEMANA DET_PARR_BLOQUE_HORARIO PRG_CODMEGATIME",
            "Programas " & ColumnasPrograma)
        Escucha = New TcpListener(IPAddress.Loopback, Puerto)
        Escucha.Start()
        Dim hilo As New Thread(AddressOf Aceptar)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    Private Const ColumnasOrden As String = "ORD_NRO order_version AGNID AGNC_RUT ORD_FEC ORD_NRO_AR MOTIVO_AR AGNM_RUT ORD_AGNM_RESP CLT_RUT ORD_CLIENTE ORD_CANAL ORD_EJEC_CANAL ORD_PARR_ZONA ORD_OBSERVACIONES ORD_CONTRATO ORD_PERIODO ORD_PRESUPUESTO ORD_PRODUCTO ORD_CAMPANA ORD_TIPO_PUBLICIDAD COMPANIA"
    Private Const ColumnasDetalle As String = "ORDID TMA_COD_MEGATIME PRG_CODMEGATIME DET_ORDIDAGM DET_ORD_FEC DET_ORD_HORARIO DET_ORD_TARIFA DET_PARRID_CANAL DET_ORD_VALOR"
    Private Const ColumnasPrograma As String = "PRG_CODMEGATIME PRG_GENERO PRG_SUBGENERO PRG_PADRE PRG_IDCANAL CANAL PRG_NOMBRE PRG_FONDO PRG_TITULO PRG_COMENTARIOS PRG_LOGO"

#Region "Procedimientos"

    ''' <summary>
    ''' Runs one procedure; returns its result set, or Nothing for a procedure without one.
    ''' </summary>
    Private Function Ejecutar(ByVal Procedimiento As String, ByVal StrXMLDatos As String) As DataTable
        SyncLock Base
            Dim p As XmlElement = Nothing
            If StrXMLDatos <> "" AndAlso Procedimiento <> "BiztvsincParrilla" Then
                Dim doc As New XmlDocument
                doc.LoadXml(StrXMLDatos)
                p = doc.DocumentElement
            End If
            Select Case Procedimiento
                Case "BiztvsincClientes"
                    Return Tablas.Seleccion("Clientes", Pendientes("Clientes"), "CLT_RUT CLT_RAZON_SOCIAL COMPANIA EQUIVALENCIA")
                Case "BiztvsincClientes_status"
                    Marcar(Base.Filas("Clientes", "EQUIVALENCIA", Valor(p, "CLT_ID")), "ENVIADO", "1")
                Case "BiztvsincTemas"
                    Return Tablas.Seleccion("Temas", Pendientes("Temas"), "CLT_RUT CLT_RAZON_SOCIAL AGNM_RUT TMA_COD_AG_MEDIOS AGN_RUT TMA_DURACION TMA_GLOSA TMA_COOPERADO TMA_OBS TMA_CALIDAD TMA_FEC_DESDE TMA_RUBRO TMA_MARCA TMA_CAMPANA TMA_PRODUCTO COMPANIA CONTROL_ESTADO EQUIVALENCIA")
                Case "BiztvsincTemas_status"
                    Marcar(Base.Filas("Temas", "EQUIVALENCIA", Valor(p, "COPY_ID")), "ENVIADO", "1")
                Case "BiztvsincTemas_codifico"
                    Marcar(Base.Filas("Temas", "EQUIVALENCIA", Valor(p, "COPY_ID")), "TMA_COD_MEGATIME", Valor(p, "TMA_COD_MEGATIME"))
                Case "BiztvsincOrdenPublicidad"
                    Return Tablas.Seleccion("Ordenes", Pendientes("Ordenes"), ColumnasOrden)
                Case "BiztvsincDetOrdenPublicidad"
                    ' The procedure knows an order by its detail lines.
                    Dim detalles As List(Of DataRow) = Base.Filas("DetallesOrden", "ordID", Valor(p, "ordID"))
                    If detalles.Count = 0 Then Return Tablas.UnaFila("Error", "cod_error gls_error", "1", "La orden " & Valor(p, "ordID") & " no tiene detalles")
                    Return Tablas.Seleccion("Detalles", detalles, ColumnasDetalle)
                Case "BiztvsincOrdenPublicidad_status"
                    Dim version As List(Of DataRow) = Base.Tabla("Ordenes").Rows.Cast(Of DataRow)().Where(Function(f) IdOrden(f) = Valor(p, "Order_ID") AndAlso Tablas.Texto(f, "order_version") = Valor(p, "Order_version")).ToList()
                    If p.SelectSingleNode("ORD_ESTADO") Is Nothing Then
                        Marcar(version, "ENVIADO", "1")
                    Else
                        Marcar(version, "ORD_ESTADO", Valor(p, "ORD_ESTADO"))
                        Marcar(version, "noh_biztvMotivoRechazo", Valor(p, "noh_biztvMotivoRechazo"))
                    End If
                Case "BiztvsincParrilla"
                    Dim estado As DataTable = Tablas.UnaFila("Estado", "status", If(GuardarParrilla(StrXMLDatos), "0", "1"))
                    Base.Guardar()
                    Return estado
                Case "sp_SincronizaProgramas"
                    Dim programa As DataRow = Base.Filas("Programas", "PRG_CODMEGATIME", Valor(p, "PRG_CODMEGATIME")).FirstOrDefault()
                    If programa Is Nothing Then programa = Base.Tabla("Programas").Rows.Add()
                    Copiar(p, programa)
                Case Else
                    Throw New ArgumentException("Could not find stored procedure '" & Procedimiento & "'.")
            End Select
            Base.Guardar()
            Return Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' The order ID is ORD_NRO before its last "-".
    ''' </summary>
    Private Shared Function IdOrden(ByVal Orden As DataRow) As String
        Dim nro As String = Tablas.Texto(Orden, "ORD_NRO")
        Return If(nro.Contains("-"), nro.Substring(0, nro.LastIndexOf("-")), nro)
    End Function

    Private Function Pendientes(ByVal Tabla As String) As IEnumerable(Of DataRow)
        Return Base.Tabla(Tabla).Rows.Cast(Of DataRow)().Where(Function(f) Tablas.Texto(f, "ENVIADO") <> "1")
    End Function

    Private Shared Sub Marcar(ByVal Filas As List(Of DataRow), ByVal Columna As String, ByVal Valor As String)
        For Each fila As DataRow In Filas
            fila(Columna) = Valor
        Next
    End Sub

    Private Shared Function Valor(ByVal Padre As XmlNode, ByVal Nombre As String) As String
        Dim nodo As XmlNode = If(Padre Is Nothing, Nothing, Padre.SelectSingleNode(Nombre))
        Return If(nodo Is Nothing, "", nodo.InnerText)
    End Function

    ''' <summary>
    ''' Each column of the row takes the text of the element of the same name, where there is one.
    ''' </summary>
    Private Shared Sub Copiar(ByVal Origen As XmlNode, ByVal Fila As DataRow)
        For Each columna As DataColumn In Fila.Table.Columns
            If Origen.SelectSingleNode(columna.ColumnName) IsNot Nothing Then Fila(columna) = Valor(Origen, columna.ColumnName)
        Next
    End Sub

    ''' <summary>
    ''' Stores a serialized PARRILLA and its detail lines, replacing an earlier copy of that grid.
    ''' False when the text is not a grid.
    ''' </summary>
    Private Function GuardarParrilla(ByVal Texto As String) As Boolean
        Dim doc As New XmlDocument
        Try
            doc.LoadXml(Texto)
        Catch ex As XmlException
            Return False
        End Try
        Dim parrid As String = Valor(doc.DocumentElement, "PARRID")
        ' A grid without its ID (PARRID 0) can't be stored.
        If doc.DocumentElement.Name <> "PARRILLA" OrElse parrid = "" OrElse parrid = "0" Then Return False
        For Each anterior As DataRow In Base.Filas("Parrillas", "PARRID", parrid).Concat(Base.Filas("DetallesParrilla", "PARRID", parrid))
            anterior.Table.Rows.Remove(anterior)
        Next
        Copiar(doc.DocumentElement, Base.Tabla("Parrillas").Rows.Add())
        For Each detalle As XmlNode In doc.DocumentElement.SelectNodes("Det_parrilla/DETALLE_PARRILLA")
            Dim fila As DataRow = Base.Tabla("DetallesParrilla").Rows.Add()
            Copiar(detalle, fila)
            fila("PARRID") = parrid
        Next
        Return True
    End Function

#End Region

#Region "TDS"

    Private Sub Aceptar()
        Do
            Dim cliente As TcpClient = Escucha.AcceptTcpClient()
            Dim hilo As New Thread(Sub() Atender(cliente))
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    Private Sub Atender(ByVal Cliente As TcpClient)
        Using Cliente
            Dim red As NetworkStream = Cliente.GetStream()
            Do
                Dim tipo As Byte
                Dim mensaje() As Byte = LeerMensaje(red, tipo)
                If mensaje Is Nothing Then Exit Do
                Select Case tipo
                    Case &H12 ' PRELOGIN
                        Enviar(red, RespuestaPrelogin())
                    Case &H10 ' LOGIN7
                        ' Any LOGIN7 gets the same LOGINACK: user, password and database are never
                        ' read, whereas SQL Server checks them and answers a failed login with an
                        ' error.
                        Enviar(red, RespuestaLogin())
                    Case &H3 ' RPC
                        Enviar(red, RespuestaRpc(mensaje))
                    Case &H6 ' ATTENTION
                        Enviar(red, Tokens(Sub(w) Done(w, &HFD, &H20)))
                    ' A plain SQL batch (packet type 1) is refused here with an error, while SQL
                    ' Server would run it; only RPC calls reach Ejecutar.
                    Case Else
                        Enviar(red, Tokens(Sub(w) ErrorTds(w, "Only stored procedure calls are served here.", "")))
                End Select
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Reads the packets of one message up to the one marked end-of-message; Nothing when the
    ''' client has closed the connection.
    ''' </summary>
    Private Shared Function LeerMensaje(ByVal Red As Stream, ByRef Tipo As Byte) As Byte()
        Dim mensaje As New MemoryStream
        Dim cabecera(7) As Byte
        Do
            If Not Leer(Red, cabecera) Then Return Nothing
            Tipo = cabecera(0)
            Dim cuerpo((cabecera(2) * 256 + cabecera(3)) - 9) As Byte
            If Not Leer(Red, cuerpo) Then Return Nothing
            mensaje.Write(cuerpo, 0, cuerpo.Length)
            If (cabecera(1) And 1) = 1 Then Return mensaje.ToArray()
        Loop
    End Function

    Private Shared Function Leer(ByVal Red As Stream, ByVal Destino() As Byte) As Boolean
        Dim leidos As Integer = 0
        Do While leidos < Destino.Length
            Dim n As Integer = Red.Read(Destino, leidos, Destino.Length - leidos)
            If n <= 0 Then Return False
            leidos += n
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Sends a reply (tabular result, type 4) cut into packets of the agreed size.
    ''' </summary>
    Private Shared Sub Enviar(ByVal Red As Stream, ByVal Datos() As Byte)
        Dim desde As Integer = 0
        Dim numero As Byte = 1
        Do
            Dim largo As Integer = Math.Min(TamanoPaquete - 8, Datos.Length - desde)
            Dim ultimo As Boolean = desde + largo = Datos.Length
            Dim paquete(largo + 7) As Byte
            paquete(0) = 4
            paquete(1) = If(ultimo, CByte(1), CByte(0))
            paquete(2) = CByte((largo + 8) \ 256)
            paquete(3) = CByte((largo + 8) Mod 256)
            paquete(6) = numero
            Array.Copy(Datos, desde, paquete, 8, largo)
            Red.Write(paquete, 0, paquete.Length)
            desde += largo
            numero = CByte((numero + 1) Mod 256)
            If ultimo Then Exit Do
        Loop
    End Sub

    Private Shared Function Tokens(ByVal Escribir As Action(Of BinaryWriter)) As Byte()
        Dim memoria As New MemoryStream
        Using w As New BinaryWriter(memoria)
            Escribir(w)
        End Using
        Return memoria.ToArray()
    End Function

    Private Shared Function RespuestaPrelogin() As Byte()
        ' VERSION at offset 11 (6 bytes), ENCRYPTION at 17 (1 byte): 2 = not supported.
        Return New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, &H7, &HD0, 0, 0, 2}
    End Function

    Private Shared Function RespuestaLogin() As Byte()
        Return Tokens(Sub(w)
                          Dim tamano As String = TamanoPaquete.ToString()
                          ' The packet size is always announced as 4096, whatever size the client
                          ' asked for in LOGIN7; SQL Server takes the size the client requests,
                          ' within its own limits.
                          w.Write(CByte(&HE3)) ' ENVCHANGE packet size
                          w.Write(CUShort(3 + 4 * tamano.Length))
                          w.Write(CByte(4))
                          BVarchar(w, tamano)
                          BVarchar(w, tamano)
                          w.Write(CByte(&HE3)) ' ENVCHANGE SQL collation
                          w.Write(CUShort(8))
                          w.Write(CByte(7))
                          w.Write(CByte(5))
                          w.Write(Intercalacion)
                          w.Write(CByte(0))
                          Dim nombre As String = "BaseAgencia"
                          w.Write(CByte(&HAD)) ' LOGINACK, TDS 7.4
                          w.Write(CUShort(10 + 2 * nombre.Length))
                          w.Write(CByte(1))
                          w.Write(New Byte() {&H74, 0, 0, 4})
                          BVarchar(w, nombre)
                          w.Write(New Byte() {15, 0, &H7, &HD0})
                          Done(w, &HFD, 0)
                      End Sub)
    End Function

    Private Function RespuestaRpc(ByVal Mensaje() As Byte) As Byte()
        Dim r As New BinaryReader(New MemoryStream(Mensaje))
        r.BaseStream.Position = r.ReadUInt32() ' ALL_HEADERS
        Dim procedimiento As String = Ucs2.GetString(r.ReadBytes(2 * r.ReadUInt16()))
        r.ReadUInt16() ' option flags
        Dim parametro As String = ""
        If r.BaseStream.Position < Mensaje.Length Then
            r.ReadBytes(2 * r.ReadByte()) ' @StrXMLDatos
            r.ReadByte() ' status
            Dim tipo As Byte = r.ReadByte()
            Dim largo As Long
            If tipo = &H23 Then ' TEXT
                r.ReadInt32()
                r.ReadBytes(5)
                largo = r.ReadInt32()
            Else ' BIGVARCHAR
                r.ReadUInt16()
                r.ReadBytes(5)
                largo = r.ReadUInt16()
                If largo = &HFFFF Then largo = -1
            End If
            If largo > 0 Then parametro = Latin1.GetString(r.ReadBytes(CInt(largo)))
        End If
        Try
            Dim resultado As DataTable = Ejecutar(procedimiento, parametro)
            Return Tokens(Sub(w)
                              If resultado IsNot Nothing Then ResultSet(w, resultado)
                              w.Write(CByte(&H79)) ' RETURNSTATUS
                              w.Write(0)
                              Done(w, &HFE, 0)
                          End Sub)
        Catch ex As Exception
            Return Tokens(Sub(w) ErrorTds(w, ex.Message, procedimiento))
        End Try
    End Function

    ''' <summary>
    ''' COLMETADATA with one NVARCHAR(4000) a column, a ROW a row, then DONEINPROC.
    ''' </summary>
    Private Shared Sub ResultSet(ByVal w As BinaryWriter, ByVal Tabla As DataTable)
        w.Write(CByte(&H81))
        w.Write(CUShort(Tabla.Columns.Count))
        For Each columna As DataColumn In Tabla.Columns
            w.Write(0) ' user type
            w.Write(CUShort(1)) ' nullable
            w.Write(CByte(&HE7))
            w.Write(CUShort(8000))
            w.Write(Intercalacion)
            BVarchar(w, columna.ColumnName)
        Next
        For Each fila As DataRow In Tabla.Rows
            w.Write(CByte(&HD1))
            For Each valor As Object In fila.ItemArray
                Dim bytes() As Byte = Ucs2.GetBytes(CStr(valor))
                w.Write(CUShort(bytes.Length))
                w.Write(bytes)
            Next
        Next
        Done(w, &HFF, &H10, Tabla.Rows.Count)
    End Sub

    Private Shared Sub ErrorTds(ByVal w As BinaryWriter, ByVal Mensaje As String, ByVal Procedimiento As String)
        Dim servidor As String = "BaseAgencia"
        w.Write(CByte(&HAA))
        w.Write(CUShort(16 + 2 * (Mensaje.Length + servidor.Length + Procedimiento.Length)))
        ' Every error goes out as number 50000, class 16. SQL Server gives its own number instead,
        ' such as 2812 when a stored procedure is not found.
        w.Write(50000)
        w.Write(CByte(1)) ' state
        w.Write(CByte(16)) ' class
        w.Write(CUShort(Mensaje.Length))
        w.Write(Ucs2.GetBytes(Mensaje))
        BVarchar(w, servidor)
        BVarchar(w, Procedimiento)
        w.Write(0) ' line
        Done(w, &HFE, 2)
    End Sub

    Private Shared Sub Done(ByVal w As BinaryWriter, ByVal Token As Byte, ByVal Estado As UShort, Optional ByVal Filas As Long = 0)
        w.Write(Token)
        w.Write(Estado)
        w.Write(CUShort(0))
        w.Write(Filas)
    End Sub

    Private Shared Sub BVarchar(ByVal w As BinaryWriter, ByVal Texto As String)
        w.Write(CByte(Texto.Length))
        w.Write(Ucs2.GetBytes(Texto))
    End Sub

#End Region

End Class
