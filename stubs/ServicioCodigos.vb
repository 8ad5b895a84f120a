' Stand-in for the code-table web service (GartebexCodigos): TablasCodigos answers with the
' cod_codigo/cod_glosa rows of codigos.xml for the parametros/tipocodigo asked for.
Public Class ServicioCodigos
    Inherits ServicioSoap

    Public Sub New(ByVal Archivo As String, ByVal Url As String)
        MyBase.New(New Tablas(Archivo, "Codigos tipocodigo cod_codigo cod_glosa"), Url)
    End Sub

    Protected Overrides Sub Responder(ByVal Operacion As String, ByVal Pedido As XmlElement, ByVal w As XmlWriter)
        If Operacion <> "TablasCodigos" Then Throw New NotSupportedException(Operacion)
        Dim parametros As New XmlDocument
        parametros.LoadXml(Valor(Pedido, "StrXMLDatos"))
        Dim p As XmlElement = parametros.DocumentElement
        Dim filas As IEnumerable(Of DataRow) = Base.Filas("Codigos", "tipocodigo", Valor(p, "tipocodigo"))
        If Not filas.Any() Then
            EscribirDataSet(w, "TablasCodigosResult", Tablas.UnaFila("Error", "cod_error gls_error", "1", "No existe el tipo de codigo " & Valor(p, "tipocodigo")))
            Return
        End If
        ' NoVan: codes left out; SoloVan: the only codes that go; both comma separated.
        Dim noVan() As String = Valor(p, "NoVan").Split(","c).Select(Function(c) c.Trim()).ToArray()
        Dim soloVan() As String = Valor(p, "SoloVan").Split(","c).Select(Function(c) c.Trim()).ToArray()
        filas = filas.Where(Function(f) Not noVan.Contains(Tablas.Texto(f, "cod_codigo")))
        If Valor(p, "SoloVan") <> "" Then filas = filas.Where(Function(f) soloVan.Contains(Tablas.Texto(f, "cod_codigo")))
        ' orden: the column the list is sorted by (cod_codigo or cod_glosa).
        Dim orden As String = Valor(p, "orden")
        If orden = "cod_codigo" OrElse orden = "cod_glosa" Then filas = filas.OrderBy(Function(f) Tablas.Texto(f, orden))
        Dim codigos As DataTable = Tablas.Seleccion("Codigos", filas, "cod_codigo cod_glosa")
        ' inicio: the text of a first item, with an empty code, put before the others.
        If Valor(p, "inicio") <> "" Then
            Dim primera As DataRow = codigos.NewRow()
            primera.ItemArray = {"", Valor(p, "inicio")}
            codigos.Rows.InsertAt(primera, 0)
        End If
        EscribirDataSet(w, "TablasCodigosResult", codigos)
    End Sub

End Class
