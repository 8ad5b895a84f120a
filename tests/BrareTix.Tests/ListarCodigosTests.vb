''' <summary>
''' Starts the code-table stand-in once, on a copy of its data, at the URL that BrareTix's
''' settings name by default.
''' </summary>
Public Class TablasDeCodigos
    Public Sub New()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "braretix-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "codigos.xml"), Path.Combine(carpeta, "codigos.xml"))
        Stubs.Programa.Iniciar(carpeta, 0, "", Stubs.Programa.UrlCodigos)
    End Sub
End Class

''' <summary>
''' ListarCodigos fills a DropDownList from the code-table service, and Errores reports the
''' service's errors on the page.
''' </summary>
Public Class ListarCodigosTests
    Implements IClassFixture(Of TablasDeCodigos)

    Private ReadOnly Libreria As New BrareTix.Libreria
    ''' <summary>
    ''' Starts hidden so a test can tell whether ListarCodigos or RevisarErrores showed it; xUnit
    ''' makes a fresh one for each test.
    ''' </summary>
    Private ReadOnly Mensaje As New BrareTix.Com_MsgError With {.Visible = False}

    Private Shared Function Items(ByVal Lista As DropDownList) As String
        Return String.Join(",", Lista.Items.Cast(Of ListItem)().Select(Function(i) i.Value & "=" & i.Text))
    End Function

    <Fact>
    Public Sub ListarCodigos_LlenaLaLista()
        Dim lista As New DropDownList
        ' REGION fills the list with cod_glosa as the text; the "Seleccione" item comes first with
        ' an empty value, and no error is shown.
        Libreria.ListarCodigos("App", "Codigos", "s1", Nothing, Mensaje, "REGION", lista, "cod_glosa", "Seleccione", "8")
        Assert.Equal("=Seleccione,2=Antofagasta,13=Metropolitana,5=Valparaiso", Items(lista))
        Assert.False(Mensaje.Visible)
    End Sub

    <Fact>
    Public Sub ListarCodigos_TipoDesconocido_SeMuestraElErrorYLaListaQueda()
        Dim lista As New DropDownList
        lista.Items.Add("previo")
        ' An unknown type leaves the list's existing item in place and shows the service's
        ' message, prefixed with the first two arguments as "App - Codigos: ".
        Libreria.ListarCodigos("App", "Codigos", "s1", Nothing, Mensaje, "PAIS", lista)
        Assert.Equal("previo=previo", Items(lista))
        Assert.True(Mensaje.Visible)
        Assert.Equal("App - Codigos: No existe el tipo de codigo PAIS", Mensaje.Text)
    End Sub

    <Fact>
    Public Sub ListarCodigos_UnSoloItem_SeMuestraEnLaEtiqueta()
        Dim lista As New DropDownList
        Dim etiqueta As New Label With {.Visible = False}
        ' SoloVan keeps only code 13; with value and text fields swapped the single item reads
        ' Metropolitana=13, and a list of one item is hidden while the label shows its text.
        Libreria.ListarCodigos("App", "Codigos", "s1", Nothing, Mensaje, "REGION", lista, SoloVan:="13", CampoValor:="cod_glosa", CampoTexto:="cod_codigo", lblLista:=etiqueta)
        Assert.Equal("Metropolitana=13", Items(lista))
        Assert.False(lista.Visible)
        Assert.True(etiqueta.Visible)
        Assert.Equal("13", etiqueta.Text)
    End Sub

    <Fact>
    Public Sub RevisarErrores_DevuelveElCodigo()
        Dim errores As New BrareTix.Errores
        Dim ds As DataSet = Libreria.ComponeMensajeError("sin saldo", "src", "tgt", "ws", "met", "12")
        ' RevisarErrores turns the error number "12" into the Integer 12 and writes the message
        ' with the same prefix; a DataSet without an error returns 0 and leaves the text empty.
        Assert.Equal(12, errores.RevisarErrores(ds, Mensaje, Nothing, "Caja", "Pagos", False))
        Assert.Equal("Caja - Pagos: sin saldo", Mensaje.Text)
        Dim correcto As New DataSet
        correcto.ReadXml(New StringReader("<r><f><cod_codigo>1</cod_codigo></f></r>"))
        Dim otro As New BrareTix.Com_MsgError
        Assert.Equal(0, errores.RevisarErrores(correcto, otro, Nothing, "Caja", "Pagos", False))
        Assert.Equal("", otro.Text)
    End Sub

End Class
