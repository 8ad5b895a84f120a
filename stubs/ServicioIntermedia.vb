' Stand-in for the partner's dbintermedia web service (Service.asmx). It keeps in intermedia.xml
' the clients, temas and orders it is sent, and answers the queries from them and from what the
' file says the channel did: the orders' decisions, the grids and the programmes.
Public Class ServicioIntermedia
    Inherits ServicioSoap

    Public Const EnProceso As String = "Ha ecorrido un error. La orden ya se Encuentra en proceso"

    Public Sub New(ByVal Archivo As String, ByVal Url As String)
        MyBase.New(New Tablas(Archivo,
            "Clientes ID CLT_RUT COMPANIA CLT_RAZON_SOCIAL EQUIVALENCIA",
            "Temas EQUIVALENCIA COMPANIA CLT_RUT TMA_GLOSA TMA_COD_MEGATIME LEIDO XML",
            "Ordenes ORD_NRO COMPANIA CLT_RUT ORD_ESTADO LEIDO XML",
            "Decisiones ORD_NRO ORD_ESTADO EXPLICACION",
            "Parrillas COMPANIA LEIDO PARRID PARRID_CANAL PARRID_AGM PARR_CANAL PARR_ZONA PARR_PERIODO PARR_FEC_DESDE PARR_FEC_HASTA PARR_ESTADO PARR_CONTACTOS PARR_COMENTARIOS",
            "DetallesParrilla PARRID DET_PARRID DET_PARRID_CANAL DET_PARRID_AGM DET_PARR_FEC DET_PARR_HORA_INI DET_PARR_HORA_FIN DET_PARR_DIA_SEMANA DET_PARR_BLOQUE_HORARIO PRG_CODMEGATIME",
            "Programas COMPANIA " & ColumnasPrograma), Url)
    End Sub

    Private Const ColumnasPrograma As String = "PRG_CODMEGATIME PRG_GENERO PRG_SUBGENERO PRG_PADRE PRG_IDCANAL CANAL PRG_NOMBRE PRG_FONDO PRG_TITULO PRG_COMENTARIOS PRG_LOGO"

    Protected Overrides Sub Responder(ByVal Operacion As String, ByVal Pedido As XmlElement, ByVal w As XmlWriter)
        ' The first parameter: cliente, tema, orden, consulta, TEMA, ORDEN or PARR.
        Dim p As XmlElement = Pedido.ChildNodes.OfType(Of XmlElement)().FirstOrDefault()
        Select Case Operacion
            Case "RegistrarClientes"
                Dim cliente As DataRow = Buscar("Clientes", "CLT_RUT", Valor(p, "CLT_RUT"), Valor(p, "COMPANIA"))
                If cliente Is Nothing Then
                    cliente = Base.Tabla("Clientes").Rows.Add()
                    cliente("ID") = Base.Tabla("Clientes").Rows.Count.ToString()
                End If
                For Each columna As String In {"CLT_RUT", "COMPANIA", "CLT_RAZON_SOCIAL", "EQUIVALENCIA"}
                    cliente(columna) = Valor(p, columna)
                Next
                Resultado(w, Operacion, 0, "Cliente registrado", cliente("ID"))
            Case "PublicarTemas"
                If Not Registrado(p, w, Operacion) Then Return
                Dim tema As DataRow = Buscar("Temas", "EQUIVALENCIA", Valor(p, "EQUIVALENCIA"), Valor(p, "COMPANIA"))
                If tema Is Nothing Then
                    tema = Base.Tabla("Temas").Rows.Add()
                    ' The code the channel gives the tema.
                    tema("TMA_COD_MEGATIME") = "MT" & Base.Tabla("Temas").Rows.Count.ToString("00000")
                End If
                tema("EQUIVALENCIA") = Valor(p, "EQUIVALENCIA")
                tema("COMPANIA") = Valor(p, "COMPANIA")
                tema("CLT_RUT") = Valor(p, "Cliente/CLT_RUT")
                tema("TMA_GLOSA") = Valor(p, "TMA_GLOSA")
                tema("LEIDO") = "0"
                tema("XML") = p.OuterXml
                Resultado(w, Operacion, 0, "Tema publicado", Base.Tabla("Temas").Rows.IndexOf(tema) + 1)
            Case "PublicarOrdenes"
                If Base.Filas("Ordenes", "ORD_NRO", Valor(p, "ORD_NRO")).Any() Then
                    Resultado(w, Operacion, 1, EnProceso, 0)
                    Return
                End If
                If Not Registrado(p, w, Operacion) Then Return
                Base.Tabla("Ordenes").Rows.Add(Valor(p, "ORD_NRO"), Valor(p, "COMPANIA"), Valor(p, "Cliente/CLT_RUT"), Valor(p, "ORD_ESTADO"), "0", p.OuterXml)
                Resultado(w, Operacion, 0, "Orden publicada", Base.Tabla("Ordenes").Rows.Count)
            Case "ConsultarEstadoTemas"
                w.WriteStartElement(Operacion & "Result", Tempuri)
                w.WriteStartElement("Temas", Tempuri)
                For Each tema As DataRow In Pendientes("Temas", Valor(p, "IDCOMPANIA"))
                    Dim elemento As XmlElement = Cargar(tema("XML"))
                    Fijar(elemento, "TMA_COD_MEGATIME", Tablas.Texto(tema, "TMA_COD_MEGATIME"))
                    Escribir(w, "Tema", elemento)
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            Case "CambiarEstadoTemas"
                Leido(Buscar("Temas", "EQUIVALENCIA", Valor(p, "EQUIVALENCIA"), Valor(p, "COMPANIA")), w, Operacion)
            Case "ConsultarEstadoOrdenes"
                w.WriteStartElement(Operacion & "Result", Tempuri)
                w.WriteStartElement("Ordenes", Tempuri)
                For Each orden As DataRow In Pendientes("Ordenes", Valor(p, "IDCOMPANIA"))
                    Dim elemento As XmlElement = Cargar(orden("XML"))
                    Dim decision As DataRow = Base.Filas("Decisiones", "ORD_NRO", Tablas.Texto(orden, "ORD_NRO")).FirstOrDefault()
                    Fijar(elemento, "ORD_ESTADO", If(decision Is Nothing, Tablas.Texto(orden, "ORD_ESTADO"), Tablas.Texto(decision, "ORD_ESTADO")))
                    Fijar(elemento, "EXPLICACION", If(decision Is Nothing, "", Tablas.Texto(decision, "EXPLICACION")))
                    Escribir(w, "orden", elemento)
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            Case "CambiarEstadoOrden"
                Leido(Base.Filas("Ordenes", "ORD_NRO", Valor(p, "ORD_NRO")).FirstOrDefault(), w, Operacion)
            Case "ConsultarEstadoParrillas"
                w.WriteStartElement(Operacion & "Result", Tempuri)
                w.WriteStartElement("parrillas", Tempuri)
                For Each parrilla As DataRow In Pendientes("Parrillas", Valor(p, "IDCOMPANIA"))
                    w.WriteStartElement("PARRILLA", Tempuri)
                    Campos(w, parrilla)
                    w.WriteStartElement("Det_parrilla", Tempuri)
                    For Each detalle As DataRow In Base.Filas("DetallesParrilla", "PARRID", Tablas.Texto(parrilla, "PARRID"))
                        w.WriteStartElement("DETALLE_PARRILLA", Tempuri)
                        Campos(w, detalle)
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            Case "CambiarEstadoParrilla"
                Leido(Buscar("Parrillas", "PARRID", Valor(p, "PARRID"), Valor(Hijo(Pedido, "consul"), "IDCOMPANIA")), w, Operacion)
            Case "ConsultaProgramas"
                EscribirDataSet(w, Operacion & "Result", Tablas.Seleccion("Programas", Base.Filas("Programas", "COMPANIA", Valor(Pedido, "compania")), ColumnasPrograma))
            Case Else
                Throw New NotSupportedException(Operacion)
        End Select
        Base.Guardar()
    End Sub

    Private Function Buscar(ByVal Tabla As String, ByVal Columna As String, ByVal Valor As String, ByVal Compania As String) As DataRow
        Return Base.Filas(Tabla, Columna, Valor).FirstOrDefault(Function(f) Tablas.Texto(f, "COMPANIA") = Compania)
    End Function

    Private Function Pendientes(ByVal Tabla As String, ByVal Compania As String) As IEnumerable(Of DataRow)
        Return Base.Filas(Tabla, "COMPANIA", Compania).Where(Function(f) Tablas.Texto(f, "LEIDO") <> "1")
    End Function

    ''' <summary>
    ''' A tema or order is taken only for a client registered with its company.
    ''' </summary>
    Private Function Registrado(ByVal p As XmlElement, ByVal w As XmlWriter, ByVal Operacion As String) As Boolean
        Dim rut As String = Valor(p, "Cliente/CLT_RUT")
        If Buscar("Clientes", "CLT_RUT", rut, Valor(p, "COMPANIA")) IsNot Nothing Then Return True
        Resultado(w, Operacion, 2, "El cliente " & rut & " no esta registrado para la compania " & Valor(p, "COMPANIA"), 0)
        Return False
    End Function

    Private Sub Leido(ByVal Fila As DataRow, ByVal w As XmlWriter, ByVal Operacion As String)
        If Fila Is Nothing Then
            Resultado(w, Operacion, 1, "No existe", 0)
        Else
            Fila("LEIDO") = "1"
            Resultado(w, Operacion, 0, "Leido", 0)
        End If
    End Sub

    Private Shared Sub Resultado(ByVal w As XmlWriter, ByVal Operacion As String, ByVal Estado As Integer, ByVal Descripcion As String, ByVal ID As Object)
        w.WriteStartElement(Operacion & "Result", Tempuri)
        w.WriteElementString("DESCRIPCION", Tempuri, Descripcion)
        w.WriteElementString("Estado", Tempuri, Estado.ToString())
        w.WriteElementString("ID", Tempuri, ID.ToString())
        w.WriteEndElement()
    End Sub

    ''' <summary>
    ''' One element a column that has a value, but for the stand-in's own COMPANIA and LEIDO.
    ''' </summary>
    Private Shared Sub Campos(ByVal w As XmlWriter, ByVal Fila As DataRow)
        For Each columna As DataColumn In Fila.Table.Columns
            Dim texto As String = Tablas.Texto(Fila, columna.ColumnName)
            If texto <> "" AndAlso columna.ColumnName <> "COMPANIA" AndAlso columna.ColumnName <> "LEIDO" Then w.WriteElementString(columna.ColumnName, Tempuri, texto)
        Next
    End Sub

    Private Shared Function Cargar(ByVal Xml As Object) As XmlElement
        Dim doc As New XmlDocument
        doc.LoadXml(CStr(Xml))
        Return doc.DocumentElement
    End Function

    Private Shared Sub Fijar(ByVal Elemento As XmlElement, ByVal Nombre As String, ByVal Texto As String)
        Dim campo As XmlElement = Hijo(Elemento, Nombre)
        If campo Is Nothing Then campo = Elemento.AppendChild(Elemento.OwnerDocument.CreateElement(Nombre, Tempuri))
        campo.InnerText = Texto
    End Sub

    ''' <summary>
    ''' A kept element written again under the name its type has inside an array.
    ''' </summary>
    Private Shared Sub Escribir(ByVal w As XmlWriter, ByVal Nombre As String, ByVal Elemento As XmlElement)
        w.WriteStartElement(Nombre, Tempuri)
        For Each hijo As XmlNode In Elemento.ChildNodes
            hijo.WriteTo(w)
        Next
        w.WriteEndElement()
    End Sub

End Class
