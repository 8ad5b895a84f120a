' Part of the stand-ins for the program's web services: SOAP 1.1 document/literal on loopback HTTP
' (System.Net.HttpListener). The operation is the element in the request's Body; each stand-in
' writes its answer inside the operation's Response element.
Public MustInherit Class ServicioSoap

    Public Const Tempuri As String = "http://tempuri.org/"
    Private Const Sobre As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Public ReadOnly Base As Tablas
    Private ReadOnly Escucha As New HttpListener

    Protected Sub New(ByVal Base As Tablas, ByVal Url As String)
        Me.Base = Base
        Escucha.Prefixes.Add(New Uri(Url).GetLeftPart(UriPartial.Authority) & "/")
        Escucha.Start()
        Dim hilo As New Thread(AddressOf Aceptar)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    ''' <summary>
    ''' Writes the content of the operation's Response element.
    ''' </summary>
    Protected MustOverride Sub Responder(ByVal Operacion As String, ByVal Pedido As XmlElement, ByVal w As XmlWriter)

    Private Sub Aceptar()
        Do
            Dim contexto As HttpListenerContext = Escucha.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Atender(contexto))
        Loop
    End Sub

    Private Sub Atender(ByVal Contexto As HttpListenerContext)
        Dim texto As New StringBuilder
        Dim estado As Integer = 200
        Dim ajustes As New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)}
        Try
            Dim pedido As New XmlDocument
            pedido.Load(Contexto.Request.InputStream)
            Dim espacios As New XmlNamespaceManager(pedido.NameTable)
            espacios.AddNamespace("soap", Sobre)
            ' The operation is taken from the Body's first element, and the SOAPAction header is
            ' never read. ASP.NET web services route by the SOAPAction header by default.
            Dim operacion As XmlElement = pedido.SelectSingleNode("/soap:Envelope/soap:Body/*", espacios)
            Using w As XmlWriter = XmlWriter.Create(texto, ajustes)
                Abrir(w)
                w.WriteStartElement(operacion.LocalName & "Response", Tempuri)
                SyncLock Base
                    Responder(operacion.LocalName, operacion, w)
                End SyncLock
                w.WriteEndDocument()
            End Using
        Catch ex As Exception
            estado = 500
            texto.Clear()
            Using w As XmlWriter = XmlWriter.Create(texto, ajustes)
                Abrir(w)
                w.WriteStartElement("soap", "Fault", Sobre)
                w.WriteElementString("faultcode", "soap:Server")
                w.WriteElementString("faultstring", ex.Message)
                w.WriteEndDocument()
            End Using
        End Try
        Dim cuerpo() As Byte = Encoding.UTF8.GetBytes(texto.ToString().Replace("encoding=""utf-16""", "encoding=""utf-8"""))
        Contexto.Response.StatusCode = estado
        Contexto.Response.ContentType = "text/xml; charset=utf-8"
        Contexto.Response.ContentLength64 = cuerpo.Length
        Contexto.Response.OutputStream.Write(cuerpo, 0, cuerpo.Length)
        Contexto.Response.Close()
    End Sub

    Private Shared Sub Abrir(ByVal w As XmlWriter)
        w.WriteStartDocument()
        w.WriteStartElement("soap", "Envelope", Sobre)
        w.WriteStartElement("soap", "Body", Sobre)
    End Sub

    ''' <summary>
    ''' The text of the element at Ruta (child names separated by "/") under Padre, or "".
    ''' </summary>
    Protected Shared Function Valor(ByVal Padre As XmlElement, ByVal Ruta As String) As String
        Dim nodo As XmlElement = Padre
        For Each nombre As String In Ruta.Split("/"c)
            nodo = Hijo(nodo, nombre)
            If nodo Is Nothing Then Return ""
        Next
        Return nodo.InnerText
    End Function

    Protected Shared Function Hijo(ByVal Padre As XmlElement, ByVal Nombre As String) As XmlElement
        Return Padre.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(e) e.LocalName = Nombre)
    End Function

    ''' <summary>
    ''' A DataSet as XmlSerializer writes one: its schema, then its rows as a diffgram.
    ''' </summary>
    Protected Shared Sub EscribirDataSet(ByVal w As XmlWriter, ByVal Nombre As String, ByVal Tabla As DataTable)
        Dim ds As New DataSet
        ds.Tables.Add(Tabla)
        w.WriteStartElement(Nombre, Tempuri)
        ds.WriteXmlSchema(w)
        ds.WriteXml(w, XmlWriteMode.DiffGram)
        w.WriteEndElement()
    End Sub

End Class
