' Example caller of the BrareTix library: checks and formats a RUT, writes an amount in words,
' formats an XML document built with Parametros, and fills a DropDownList from the code-table
' service (start the stand-ins first, see the README).
Module Ejemplo

    Sub Main()
        Dim libreria As New BrareTix.Libreria

        Console.WriteLine("ValidarRut(""12.345.678-5"") = " & libreria.ValidarRut("12.345.678-5"))
        Console.WriteLine("CalculaDVRUT(""10000013"") = " & libreria.CalculaDVRUT("10000013"))
        Console.WriteLine("FormatearRut(""123456785"") = " & libreria.FormatearRut("123456785"))

        Dim parametros As New BrareTix.Parametros
        parametros.Agregar("monto", "1234567.50")
        parametros.Agregar("palabras", "1234567.50")
        parametros.Agregar("fecha", "20261215")
        Dim documento As XmlDocument = parametros.GeneraXML("pago")
        libreria.FormatearMontoDocXML(documento, "monto", "MONTO")
        libreria.FormatearFechaDocXML(documento, "fecha", "/")
        libreria.FormatearMontoEscritoXML(documento, "palabras")
        Console.WriteLine("Documento: " & parametros.ConstruirXML(documento))

        Dim lista As New DropDownList
        Dim mensaje As New BrareTix.Com_MsgError
        libreria.ListarCodigos("Ejemplo", "TablasCodigos", "1", Nothing, mensaje, "REGION", lista, "cod_glosa", "Seleccione")
        For Each item As ListItem In lista.Items
            Console.WriteLine("REGION " & item.Value & " = " & item.Text)
        Next
        libreria.ListarCodigos("Ejemplo", "TablasCodigos", "1", Nothing, mensaje, "PAIS", New DropDownList)
        Console.WriteLine("PAIS: " & mensaje.Text)
    End Sub

End Module
