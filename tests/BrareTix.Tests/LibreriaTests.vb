''' <summary>
''' The library's jobs: Parametros and Libreria as their callers use them.
''' </summary>
Public Class LibreriaTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so the public fields that EnPalabras
    ''' sets on this Libreria do not carry over from one test to another.
    ''' </summary>
    Private ReadOnly Libreria As New BrareTix.Libreria

    ''' <summary>
    ''' Runs before every test; es-CL writes "." between thousands and "," before decimals, which
    ''' expected strings such as "1.234,50" rely on. Only the current thread's culture is changed.
    ''' </summary>
    Public Sub New()
        ' Several formats follow the current culture; the library is written for Chile.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-CL")
    End Sub

    ''' <summary>
    ''' DataSet.ReadXml infers the tables from the XML, so
    ''' "&lt;doc&gt;&lt;fila&gt;...&lt;/fila&gt;&lt;/doc&gt;" gives a table named fila with one
    ''' column per child element; the XmlDataDocument wrapped around it stays in step with that
    ''' DataSet, which the check on the DataSet after the formatting calls depends on.
    ''' </summary>
    Private Shared Function Documento(ByVal Xml As String) As XmlDataDocument
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(Xml))
        Return New XmlDataDocument(ds)
    End Function

    <Fact>
    Public Sub Parametros_ArmanLosDocumentosXML()
        Dim p As New BrareTix.Parametros
        ' The "<" in "a<b" checks that values are escaped as text in every form built below.
        p.Agregar("CLT_ID", "5")
        p.Agregar("nota", "a<b")
        ' GeneraDocXML puts a single-quoted iso-8859-1 declaration in front, while GeneraXML gives
        ' the element alone as a node; both wrap the pairs in an element named by the argument.
        Assert.Equal("<?xml version='1.0' encoding='iso-8859-1'?><CLIENTE><CLT_ID>5</CLT_ID><nota>a&lt;b</nota></CLIENTE>", p.GeneraDocXML("CLIENTE"))
        Assert.Equal("<CLIENTE><CLT_ID>5</CLT_ID><nota>a&lt;b</nota></CLIENTE>", p.GeneraXML("CLIENTE").OuterXml)

        Dim doc As New XmlDocument
        ' InicializarXML gives the empty document its root; GenerarNodoXML then appends a new
        ' "uno" child holding one element per pair.
        p.InicializarXML(doc, "raiz")
        p.GenerarNodoXML(doc, "uno")
        ' After Limpiar only "extra" is held, and GenerarElementoXML adds it inside the "uno"
        ' already in the document instead of making a second one, as the expected XML shows.
        p.Limpiar()
        p.Agregar("extra", "x")
        p.GenerarElementoXML(doc, "uno")
        Dim conAtributos As New BrareTix.Parametros
        ' Both attributes are named "tipo"; the expected tipo="B" shows that the later one
        ' overwrites the earlier rather than failing.
        conAtributos.AgregarConAtributos("item", "1", New ArrayList From {New BrareTix.Atributo("tipo", "A"), New BrareTix.Atributo("tipo", "B")})
        conAtributos.GenerarElementoConAtributoXML(doc, "raiz")
        Dim hijo As New XmlDocument
        ' GeneraArbolXML loads the text into hijo; AgregaArbolXML then copies hijo's "b" element,
        ' with its "c" child, under the element named "raiz".
        p.GeneraArbolXML(hijo, "<a><b><c>1</c></b></a>")
        p.AgregaArbolXML(doc, "raiz", hijo, "b")
        Assert.Equal("<raiz><uno><CLT_ID>5</CLT_ID><nota>a&lt;b</nota><extra>x</extra></uno><item tipo=""B"">1</item><b><c>1</c></b></raiz>", doc.OuterXml)
        ' ConstruirXML prefixes a double-quoted declaration; given a second argument, as on the
        ' next line, it returns the XML without one.
        Assert.Equal("<?xml version=""1.0"" encoding=""iso-8859-1""?>" & doc.OuterXml, p.ConstruirXML(doc))
        Assert.Equal(doc.OuterXml, p.ConstruirXML(doc, "sin cabecera"))
    End Sub

    <Fact>
    Public Sub GenerarElementoXML_SinElNodoFalla()
        Dim p As New BrareTix.Parametros
        Dim doc As New XmlDocument
        p.InicializarXML(doc, "raiz")
        p.Agregar("a", "1")
        ' Naming an element the document lacks ends in NullReferenceException.
        Assert.Throws(Of NullReferenceException)(Sub() p.GenerarElementoXML(doc, "falta"))
        ' The document already has a root and XmlDocument allows only one, so a second
        ' InicializarXML throws; ThrowsAny also accepts types derived from
        ' InvalidOperationException.
        Assert.ThrowsAny(Of InvalidOperationException)(Sub() p.InicializarXML(doc, "otra"))
    End Sub

    <Fact>
    Public Sub Rut_SeValidaYSeFormatea()
        ' Check digit of 12345678: its digits from the right times 2,3,4,5,6,7,2,3 give
        ' 16+21+24+25+24+21+4+3 = 138; 138 Mod 11 = 6 and 11 - 6 = 5.
        Assert.True(Libreria.ValidarRut("12.345.678-5"))
        Assert.Equal("5", Libreria.CalculaDVRUT("12345678"))
        ' FormatearRut treats the last character as the check digit, groups the rest by three with
        ' dots and puts a hyphen before it; DesFormatearRut and the two ObtRut calls go back to
        ' the bare digits and split them.
        Assert.Equal("12.345.678-5", Libreria.FormatearRut("123456785"))
        Assert.Equal("123456785", Libreria.DesFormatearRut("12.345.678-5"))
        Assert.Equal("12345678", Libreria.ObtRutParteNum("123456785"))
        Assert.Equal("5", Libreria.ObtRutParteDV("123456785"))
    End Sub

    <Fact>
    Public Sub DigitoVerificador_KCeroYErrores()
        ' 11 - (sum Mod 11): 10 is written K, 11 is written 0.
        Assert.Equal("K", Libreria.CalculaDVRUT("10000013"))
        Assert.True(Libreria.ValidarRut("10.000.013-k"))
        ' 76123456: 12+15+16+15+12+7+12+21 = 110, which Mod 11 is 0, so 11 - 0 = 11 and the digit
        ' is 0.
        Assert.Equal("0", Libreria.CalculaDVRUT("76123456"))
        Assert.True(Libreria.ValidarRut("76123456-0"))
        ' The right number with the wrong digit, an empty text, a zero body and a letter among the
        ' digits all fail; "0-0" is refused even though the arithmetic alone (sum 0, 11 written 0)
        ' would match.
        Assert.False(Libreria.ValidarRut("12.345.678-4"))
        Assert.False(Libreria.ValidarRut(""))
        Assert.False(Libreria.ValidarRut("0-0"))
        Assert.False(Libreria.ValidarRut("12A45678-5"))
        ' For a zero or non-numeric body CalculaDVRUT returns "" instead of a digit.
        Assert.Equal("", Libreria.CalculaDVRUT("0"))
        Assert.Equal("", Libreria.CalculaDVRUT("abc"))
        ' Given no check digit, the final "3" is still taken as one, leaving 1000001 as the
        ' number.
        Assert.Equal("1.000.001-3", Libreria.FormatearRut("10000013"))
    End Sub

    <Fact>
    Public Sub MontosFechasYHoras()
        ' FormatearMonto rounds to whole units with "." thousands; "0" gives "0" but "0.00" gives
        ' an empty text.
        Assert.Equal("1.234.568", Libreria.FormatearMonto("1234567.6"))
        Assert.Equal("0", Libreria.FormatearMonto("0"))
        Assert.Equal("", Libreria.FormatearMonto("0.00"))
        ' FormatearMontoxsl keeps two decimals after a comma; FormatearMontoNumero drops the
        ' thousands dots of a formatted amount and hands back text it cannot read unchanged.
        Assert.Equal("1.234,50", Libreria.FormatearMontoxsl("1234.5"))
        Assert.Equal("1234,5", Libreria.FormatearMontoNumero("1.234,5"))
        Assert.Equal("sin numero", Libreria.FormatearMontoNumero("sin numero"))
        ' 1234.5 becomes $1.235, so a half rounds up, not to the even 1234; "NUMERO" gives two
        ' decimals without the sign, and "COMPROBANTE" keeps the sign for whole amounts and for
        ' zero.
        Assert.Equal("$1.235", Libreria.FormatearMontoMoneda("1234.5"))
        Assert.Equal("1.234,50", Libreria.FormatearMontoMoneda("1234.5", "NUMERO"))
        Assert.Equal("$1.234", Libreria.FormatearMontoMoneda("1234", "COMPROBANTE"))
        Assert.Equal("$0", Libreria.FormatearMontoMoneda("0", "COMPROBANTE"))
        ' yyyyMMdd becomes dd/MM/yyyy and HHmmss becomes HH:mm:ss; FormatearNumeroExcel swaps the
        ' decimal point for a comma and adds no thousands dots.
        Assert.Equal("15/12/2026", Libreria.FormatearFecha("20261215"))
        Assert.Equal("14:30:05", Libreria.FormatearHora("143005"))
        Assert.Equal("1234,5", Libreria.FormatearNumeroExcel("1234.5"))
        ' FormatearItem picks the format by its type name ("RUT", "MONTO"); an unknown type
        ' returns the value as given.
        Assert.Equal("12.345.678-5", Libreria.FormatearItem("123456785", "RUT"))
        Assert.Equal("$1.235", Libreria.FormatearItem("1234.5", "MONTO"))
        Assert.Equal("otro", Libreria.FormatearItem("otro", "X"))
        ' IsNull replaces both Nothing and DBNull.Value by the fallback.
        Assert.Equal("b", Libreria.IsNull(Nothing, "b"))
        Assert.Equal("b", Libreria.IsNull(DBNull.Value, "b"))
        Assert.Equal("a", Libreria.IsNull("a", "b"))
        ' ListarMes names the month for "3", but the zero-padded "03" comes back unchanged.
        Assert.Equal("Marzo", Libreria.ListarMes("3"))
        Assert.Equal("03", Libreria.ListarMes("03"))
        ' ValidarFecha wants dd/MM/yyyy with two-digit day and month and a real day: the ISO form,
        ' day 32 and "1/1/2026" are refused.
        Assert.True(Libreria.ValidarFecha("15/12/2026"))
        Assert.False(Libreria.ValidarFecha("2026-12-15"))
        Assert.False(Libreria.ValidarFecha("32/12/2026"))
        Assert.False(Libreria.ValidarFecha("1/1/2026"))
    End Sub

    ''' <summary>
    ''' Genera_texto takes its input from the public fields largo_ini and monto_num and leaves its
    ''' result in texto_ini and texto_ter, so the fields must be set before the call; "|" marks
    ''' where the first part ends, and nothing after it means the whole text fit in that part.
    ''' </summary>
    Private Function EnPalabras(ByVal Monto As Double, Optional ByVal Largo As Integer = 100) As String
        Libreria.largo_ini = Largo
        Libreria.monto_num = Monto
        Libreria.Genera_texto()
        Return Libreria.texto_ini & "|" & Libreria.texto_ter
    End Function

    <Fact>
    Public Sub MontoEnPalabras()
        Dim doc As New XmlDocument
        doc.LoadXml("<pago><monto>1234.50</monto><monto>7.5</monto><monto>abc</monto></pago>")
        ' The third value, "abc", makes the call report "-1", yet the two amounts before it have
        ' already been rewritten in place, as the next asserts show.
        Assert.Equal("-1", Libreria.FormatearMontoEscritoXML(doc, "monto"))
        ' 1234 is read as "UN MIL", not "MIL"; the .50 becomes the CENTAVOS part.
        Assert.Equal("UN MIL DOSCIENTOS TREINTA Y CUATRO PESOS CINCUENTA CENTAVOS", doc.DocumentElement.FirstChild.InnerText)
        ' One fractional digit is tenths: .5 is fifty centavos.
        Assert.Equal("SIETE PESOS CINCUENTA CENTAVOS", doc.DocumentElement.ChildNodes(1).InnerText)
        ' A whole amount gets no CENTAVOS part at all.
        Assert.Equal("UN MIL DOSCIENTOS TREINTA Y CUATRO|", EnPalabras(1234))
    End Sub

    <Fact>
    Public Sub Genera_texto_CasosDelEspanol()
        ' 100 alone is CIEN but CIENTO before more digits; 500 takes the irregular QUINIENTOS; 21
        ' at the end is shortened to VEINTIUN.
        Assert.Equal("CIEN|", EnPalabras(100))
        Assert.Equal("CIENTO QUINCE|", EnPalabras(115))
        Assert.Equal("QUINIENTOS DIECISEIS|", EnPalabras(516))
        Assert.Equal("VEINTIUN|", EnPalabras(21))
        Assert.Equal("VEINTE|", EnPalabras(20))
        ' One million takes MILLON, more take MILLONES, and 5,000,000,000 is read as thousands of
        ' millions.
        Assert.Equal("UN MILLON|", EnPalabras(1000000))
        Assert.Equal("DOS MILLONES|", EnPalabras(2000000))
        Assert.Equal("CINCO MIL MILLONES|", EnPalabras(5000000000))
        Assert.Equal("CERO|", EnPalabras(0))
        ' Out of range amounts become 0; first lines under 30 characters become 30.
        Assert.Equal("CERO|", EnPalabras(-5))
        ' The width 10 is raised to 30. "SETECIENTOS SETENTA Y SIETE " is 28 characters with its
        ' trailing space; adding "MIL" would reach 31, so the split falls before that word and the
        ' trailing space stays in the first part.
        Assert.Equal("SETECIENTOS SETENTA Y SIETE |MIL SETECIENTOS SETENTA Y SIETE MILLONES SETECIENTOS SETENTA Y SIETE MIL SETECIENTOS SETENTA Y SIETE", EnPalabras(777777777777, 10))
        ' The raised width is written back into largo_ini itself.
        Assert.Equal(30, Libreria.largo_ini)
    End Sub

    <Fact>
    Public Sub FormatearDocumentosXML()
        Dim x As XmlDataDocument = Documento("<doc><fila><gls_tipo_doc>factura</gls_tipo_doc><fec>15/12/2026</fec><fec2>nada</fec2><nom_moneda>uf</nom_moneda><nombre>AB</nombre><monto>1.234</monto><cenID>0</cenID><rut>123456785</rut><track>1295</track><pago>1234.6</pago><dia>2026-12-15T00:00:00</dia><cod>7</cod></fila></doc>")
        ' The Format and Translate calls answer True on success, while FormatearRUTXML and the
        ' other XML calls answer the text "0".
        Assert.True(Libreria.FormatDocument(x))
        ' FormatSpecialDate turns dd/MM/yyyy into yyyyMMdd; "nada", which is no date, becomes
        ' eight spaces, the same width.
        Assert.True(Libreria.FormatSpecialDate(x, "fec"))
        Assert.True(Libreria.FormatSpecialDate(x, "fec2"))
        Assert.True(Libreria.FormatMoney(x))
        ' FormatStrings pads "AB" to 5 with "0" after the text for Left alignment;
        ' FormatSpecialNumber drops the dot of "1.234" and pads it to 8 with "0" in front.
        Assert.True(Libreria.FormatStrings(x, "nombre", 5, "0", BrareTix.Libreria._enuAlign.Left))
        Assert.True(Libreria.FormatSpecialNumber(x, "monto", 8, "0", BrareTix.Libreria._enuAlign.Right))
        Assert.True(Libreria.TranslateCenter(x, "1"))
        Assert.Equal("0", Libreria.FormatearRUTXML(x, "rut"))
        ' 1295 = 35·36 + 35, written in base 36 as "ZZ", as Dec2Any also gives in CambioDeBase.
        Assert.Equal("0", Libreria.ConstruirTraking(x, "track"))
        ' pago 1234.6 is rounded to 1.235, dia loses its time and turns into dd/MM/yyyy, and
        ' FormatoCampoXML pads "7" to "007".
        Assert.Equal("0", Libreria.FormatearMontoXML(x, "pago"))
        Assert.Equal("0", Libreria.FormatearFechaXML(x, "dia"))
        Assert.Equal("0", Libreria.FormatoCampoXML(x, "cod", 3, "0", "D"))
        Assert.Equal("<doc><fila><gls_tipo_doc>FAC</gls_tipo_doc><fec>20261215</fec><fec2>        </fec2><nom_moneda>02</nom_moneda><nombre>AB000</nombre><monto>00001234</monto><cenID>   </cenID><rut>12.345.678-5</rut><track>ZZ</track><pago>1.235</pago><dia>15/12/2026</dia><cod>007</cod></fila></doc>", x.OuterXml)
        ' The DataSet behind the document follows each change.
        Assert.Equal("FAC", x.DataSet.Tables(0).Rows(0)("gls_tipo_doc"))

        Dim doc As New XmlDocument
        doc.LoadXml("<r><m>1234</m><f>20261215</f><h>93005</h></r>")
        ' FormatearMontoDocXML picks the format by its third argument: "MONTO" adds thousands
        ' dots, and "HORA" reads the five digits of 93005 as 9:30:05; FormatearFechaDocXML uses
        ' the separator it is given.
        Assert.Equal("0", Libreria.FormatearMontoDocXML(doc, "m", "MONTO"))
        Assert.Equal("0", Libreria.FormatearFechaDocXML(doc, "f", "-"))
        Assert.Equal("0", Libreria.FormatearMontoDocXML(doc, "h", "HORA"))
        ' Both add a child under the element at the XPath "/r"; AgregaArbolXML copies each node
        ' that "//i" finds in otro into a new "items" element there.
        Libreria.AgregaElementoSinTexto(doc, "/r", "vacio")
        Libreria.AgregaElementoConTexto(doc, "/r", "texto", "t")
        Dim otro As New XmlDocument
        otro.LoadXml("<o><i>1</i><i>2</i></o>")
        Libreria.AgregaArbolXML(doc, "/r", otro, "//i", "items")
        Assert.Equal("<r><m>1.234</m><f>15-12-2026</f><h>9:30:05</h><vacio /><texto>t</texto><items><i>1</i><i>2</i></items></r>", doc.OuterXml)
    End Sub

    <Fact>
    Public Sub FormatearDocumentosXML_ValoresQueNoSeLeen()
        ' A text longer than the width stops FormatStrings; a non-numeric track stops ConstruirTraking.
        Assert.False(Libreria.FormatStrings(Documento("<d><f><n>ABCDEF</n></f></d>"), "n", 3, " ", BrareTix.Libreria._enuAlign.Right))
        Assert.Equal("-1", Libreria.ConstruirTraking(Documento("<d><f><t>x</t></f></d>"), "t"))
        Dim doc As New XmlDocument
        doc.LoadXml("<r><f>0</f><g>x</g></r>")
        ' A "0" date counts as success and leaves the element empty; "x" is reported as "-1".
        Assert.Equal("0", Libreria.FormatearFechaDocXML(doc, "f", "/"))
        Assert.Equal("", doc.DocumentElement("f").InnerText)
        Assert.Equal("-1", Libreria.FormatearFechaDocXML(doc, "g", "/"))
    End Sub

    <Fact>
    Public Sub DataSetsDeErrorYContexto()
        Dim dsError As DataSet
        Try
            Throw New InvalidOperationException("fallo")
        Catch ex As InvalidOperationException
            ' This overload takes the exception and the service and method names; RevisaErrores
            ' reads such a DataSet back as "-2" and fills gls, ws and met through its ByRef
            ' arguments.
            dsError = Libreria.ComponeMensajeError(ex, "Servicio", "Metodo")
        End Try
        Dim gls, src, ws, met, num As String
        Assert.Equal("-2", Libreria.RevisaErrores(dsError, gls, src, ws, met, num))
        Assert.Equal("fallo|Servicio|Metodo", gls & "|" & ws & "|" & met)
        ' With the overload that takes the number as text, RevisaErrores returns that number, "7",
        ' and the message lands in gls.
        Assert.Equal("7", Libreria.RevisaErrores(Libreria.ComponeMensajeError("malo", "src", "tgt", "ws", "met", "7"), gls, src, ws, met, num))
        Assert.Equal("malo", gls)
        ' GetParametroXMLDs gives the value of the named field, or "" when there is none;
        ' GetParametroXMLString does the same from text and answers "-1" when the text is not XML.
        Assert.Equal("fallo", Libreria.GetParametroXMLDs(dsError, "gls_error"))
        Assert.Equal("", Libreria.GetParametroXMLDs(dsError, "falta"))
        Assert.Equal("2", Libreria.GetParametroXMLString("<a><b>2</b></a>", "b"))
        Assert.Equal("-1", Libreria.GetParametroXMLString("no es xml", "b"))

        Dim contexto As New DataSet
        ' The context has one table, usuario1, whose rows pair a name in ctxID with a value in
        ' ctx_valor.
        contexto.ReadXml(New StringReader("<ctx><usuario1><ctxID>rut</ctxID><ctx_valor>123</ctx_valor></usuario1></ctx>"))
        Assert.Equal("123", Libreria.RecuperarVariableSesion(contexto, "rut"))
        ' A name holding a quote finds nothing and gives "" rather than an exception.
        Assert.Equal("", Libreria.RecuperarVariableSesion(contexto, "o'tro"))
        ' VerificaContexto accepts the context DataSet and refuses the error DataSet.
        Assert.True(Libreria.VerificaContexto(contexto))
        Assert.False(Libreria.VerificaContexto(dsError))
    End Sub

    <Fact>
    Public Sub RevisaErrores_SinErrorYDataSetIlegible()
        Dim gls, src, ws, met, num As String
        Dim ds As New DataSet
        ds.ReadXml(New StringReader("<r><fila><a>1</a></fila></r>"))
        ' A DataSet with no error fields counts as no error, "0"; Nothing cannot be read, gives
        ' "-2" and names RevisaErrores itself as the failing method.
        Assert.Equal("0", Libreria.RevisaErrores(ds, gls, src, ws, met, num))
        Assert.Equal("-2", Libreria.RevisaErrores(Nothing, gls, src, ws, met, num))
        Assert.Equal("RevisaErrores", met)
    End Sub

    <Fact>
    Public Sub CambioDeBase()
        ' Any2Dec reads lower-case digits as upper-case ones; 10 in base 2 is 1010.
        Assert.Equal("ZZ", Libreria.Dec2Any(1295, 36))
        Assert.Equal(1295L, Libreria.Any2Dec("zz", 36))
        Assert.Equal("1010", Libreria.Dec2Any(10, 2))
        ' Zero has no digits and gives "", not "0".
        Assert.Equal("", Libreria.Dec2Any(0, 36))
        ' A negative number, a base over 36 and a digit not allowed in the base each raise
        ' ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() Libreria.Dec2Any(-1, 10))
        Assert.Throws(Of ArgumentException)(Sub() Libreria.Dec2Any(5, 37))
        Assert.Throws(Of ArgumentException)(Sub() Libreria.Any2Dec("9", 8))
    End Sub

    <Fact>
    Public Sub AyudasDePagina()
        Dim pagina As New Page
        Dim boton As New Button With {.CausesValidation = False}
        ' The onclick text carries the button's CausesValidation as false, the message, and the
        ' last argument as 'False'; the shared script is registered under the key
        ' DisableSubmitv10.
        Libreria.AttachDisableSubmit(pagina, boton, BrareTix.Libreria.EventType.OnClick, "Ya enviado", False)
        Assert.Equal("javascript:return disableSubmit(false,'Ya enviado', 'False');", boton.Attributes("onclick"))
        Assert.True(pagina.ClientScript.IsClientScriptBlockRegistered("DisableSubmitv10"))
        ' Each startup script is registered under the key passed in; only the keys are checked,
        ' not the script text.
        Libreria.SetearFoco(pagina, "foco", "txtRut")
        Libreria.DespliegaAlert(pagina, "alerta", "it's")
        Assert.True(pagina.ClientScript.IsStartupScriptRegistered("foco"))
        Assert.True(pagina.ClientScript.IsStartupScriptRegistered("alerta"))
        Libreria.ConfigurarBoton(boton, "onmouseover", "x()")
        Assert.Equal("x()", boton.Attributes("onmouseover"))
        Dim imagen As New ImageButton
        Libreria.ConfigurarImagenBoton(imagen, "onclick", "y()")
        Assert.Equal("y()", imagen.Attributes("onclick"))
        Dim num As New TextBox With {.ID = "num"}, dv As New TextBox With {.ID = "dv"}, rut As New TextBox With {.ID = "rut"}
        ' The check-digit box gets an onKeyUp that finds the three boxes by their IDs, in the
        ' order rut, num, dv.
        Libreria.ConfigurarValidacionRut(num, dv, rut)
        Assert.Equal("javascript: ConfigurarRut(document.forms[0]['rut'], document.forms[0]['num'], document.forms[0]['dv']);", dv.Attributes("onKeyUp"))
        ' RandomPassword gives three lower-case letters and then three digits whose first is not
        ' 0; CStr turns its result into text for Matches.
        Assert.Matches("^[a-z]{3}[1-9][0-9]{2}$", CStr(Libreria.RandomPassword()))
    End Sub

End Class
