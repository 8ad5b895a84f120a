' Collects helper routines for an ASP.NET application. They rewrite the text of nodes in
' XmlDataDocument and XmlDocument trees in place (padding, dates, currency and document codes, RUT
' layout, amounts in Spanish words), compute and check RUT check digits, read and compose error
' DataSets, and register client script on pages and controls. The XML formatters select nodes with
' a "//name" XPath, rewrite each InnerText, and report the outcome as True/"0" or False/"-1"
' instead of throwing. Several helpers build request XML through the shared Param field, and each
' one clears it before adding values, so calls on one instance must not overlap. The
' number-to-words routines also talk through private fields: a caller sets mmonto_num and
' mlargo_ini, calls Genera_texto, then reads mtexto_ini and mtexto_ter.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Data
Imports System.Xml
Imports System.Text
Imports System.Web
Imports System.Globalization
Imports System.Security.Cryptography
''' <summary>
''' Every instance builds its own code-table lookup, Param builder and error helper, and reads
''' StrKeyConn at construction, so all methods of one instance share these objects.
''' </summary>
Public Class Libreria


    ''' <summary>
    ''' Pads strText to intLen with strFillChar. With a one-character fill, Left on "AB", "0", 5
    ''' gives "AB000", Right "000AB" and Center "0AB00". A longer fill is repeated intLen times,
    ''' and on Left the remaining pad is wrapped in CDATA so it stays literal text in the XML.
    ''' Text longer than intLen throws.
    ''' </summary>
    Private Function Converter(ByVal strText As String, ByVal strFillChar As String, ByVal intLen As Integer, ByVal enuAlign As _enuAlign) As String
        Dim Texto As String
        Dim i As Integer
        ' A multi-character fill is concatenated intLen times, so Texto is intLen times the fill's
        ' length long, not intLen characters; the Left branch below cuts by that product.
        If strFillChar.Length > 1 Then
            For i = 0 To intLen - 1
                Texto = Texto & strFillChar
            Next
        Else
            Texto = New String(CChar(strFillChar), intLen)
        End If

        Select Case enuAlign
            Case _enuAlign.Left
                If strFillChar.Length > 1 Then
                    ' Skips as many characters as the text's share of fill units, so the CDATA
                    ' part keeps intLen minus the text length in whole fill units; "AB" with fill
                    ' "xy" and intLen 4 gives "AB<![CDATA[xyxy]]>".
                    Texto = strText & "<![CDATA[" & Texto.Substring(Len(strText) * Len(strFillChar)) & "]]>"
                Else
                    Texto = strText & Texto.Substring(Len(strText))
                End If
            Case _enuAlign.Right
                ' The prefix length counts characters, not fill units, so with a multi-character
                ' fill the pad can end mid-unit: "AB", "xy", 5 takes "xyx" and gives "xyxAB".
                Texto = Texto.Substring(0, intLen - Len(strText)) & strText
            Case _enuAlign.Center
                ' Integer division gives the left side the smaller half, so an odd remainder goes
                ' to the right: "ABC", "*", 6 leaves 3 pad characters, 1 before and 2 after,
                ' giving "*ABC**".
                Texto = Texto.Substring(0, (intLen - Len(strText)) \ 2) & strText & Texto.Substring(0, intLen - Len(strText) - (intLen - Len(strText)) \ 2)
        End Select

        Return Texto
    End Function


    ''' <summary>
    ''' Replaces each gls_tipo_doc value with a three-letter code, matching case-insensitively;
    ''' values outside the three known words stay as they are. False is returned only when an
    ''' exception escapes the loop.
    ''' </summary>
    Public Function FormatDocument(ByRef objXML As XmlDataDocument) As Boolean
        Try
            Dim oNodo As XmlNode

            Dim Clave As String

            ' Editing nodes of an XmlDataDocument raises an exception while its DataSet enforces
            ' constraints, so the flag is switched off first; it stays off after the method
            ' returns.
            objXML.DataSet.EnforceConstraints = False
            'Agregado 1-2-2006
            For Each oNodo In objXML.SelectNodes("//gls_tipo_doc")
                Clave = oNodo.InnerText.ToUpper

                If Clave = "FACTURA" Then
                    oNodo.InnerText = "FAC"
                ElseIf Clave = "BOLETA" Then
                    oNodo.InnerText = "BOL"
                ElseIf Clave = "CUOTA" Then
                    oNodo.InnerText = "CUO"
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites every node named strNombre as yyyyMMdd. CDate parses with the current culture, so
    ''' "25/03/2006" under a day-first culture becomes "20060325".
    ''' </summary>
    Public Function FormatSpecialDate(ByRef objXML As XmlDataDocument, ByVal strNombre As String) As Boolean
        Try
            objXML.DataSet.EnforceConstraints = False

            Dim oNodo As XmlNode
            For Each oNodo In objXML.SelectNodes("//" & strNombre)
                Try
                    oNodo.InnerText = CDate(oNodo.InnerText).ToString("yyyyMMdd")
                Catch ex As Exception
                    ' A value that does not parse becomes eight spaces, the same width as a
                    ' yyyyMMdd date, so fixed-width output keeps its columns.
                    oNodo.InnerText = "        "
                End Try
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Maps nom_moneda values PESOS and UF in any letter case to the two-digit codes 01 and 02;
    ''' other values are left unchanged.
    ''' </summary>
    Public Function FormatMoney(ByRef objXML As XmlDataDocument) As Boolean
        Try
            Dim oNodo As XmlNode
            Dim Clave As String

            objXML.DataSet.EnforceConstraints = False
            'Agregado 1-23-2006
            For Each oNodo In objXML.SelectNodes("//nom_moneda")
                Clave = oNodo.InnerText.ToUpper

                If Clave = "PESOS" Then
                    oNodo.InnerText = "01"
                ElseIf Clave = "UF" Then
                    oNodo.InnerText = "02"
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pads every strName node through Converter. Converter throws when a node's text is longer
    ''' than lngLong, which ends the loop with the earlier nodes already padded and makes the method
    ''' return False.
    ''' </summary>
    Public Function FormatStrings(ByRef objXML As XmlDataDocument, ByVal strName As String, ByVal lngLong As Integer, ByVal strChar As String, ByVal _Align As _enuAlign) As Boolean
        Try
            Dim oNodo As XmlNode
            'Agregado 1-2-2006
            objXML.DataSet.EnforceConstraints = False
            For Each oNodo In objXML.SelectNodes("//" & strName)
                oNodo.InnerText = Converter(oNodo.InnerText, strChar, lngLong, _Align)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'LA SIGUIENTE FUNCION  SE ENCARGA DE TRADUCIR EL CAMPO cenID 
    'CON ELIMINACION DE CERO A BLANCOS 
    Public Function TranslateCenter(ByRef objXML As XmlDataDocument, ByVal strConvenio As String) As Boolean
        Try
            Dim oNodo As XmlNode
            'Agregado 1-2-2006
            objXML.DataSet.EnforceConstraints = False
            For Each oNodo In objXML.SelectNodes("//cenID")
                'SI EL CENTRO ES CERO, CREO QUE SE INFORMA BLANCO
                If oNodo.InnerText = "0" Then
                    oNodo.InnerText = "   "
                    'SI NO ES CERO HACE LO ORIGINAL
                Else
                    Dim ds As New DataSet
                    ' Param is shared by the whole instance, so its contents are cleared and
                    ' replaced for each non-zero node.
                    With Param
                        .Limpiar()
                        .Agregar("conID", strConvenio)
                        .Agregar("cenID", oNodo.InnerText)
                    End With

                    Try

                    Catch ex As Exception
                    End Try
                End If
            Next
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    'LA SIGUIENTE FUNCION  SE ENCARGA DE aplicar formato en los
    'campos numericos segun largo
    Public Function FormatSpecialNumber(ByRef objxml As XmlDataDocument, ByVal strName As String, ByVal lnglong As Integer, ByVal strChar As String, ByVal _align As _enuAlign) As Boolean
        Try
            Dim oNodo As XmlNode
            objxml.DataSet.EnforceConstraints = False
            'veo que nodo corresponde al more y lo formateo
            For Each oNodo In objxml.SelectNodes("//" & strName)
                'uso el replace para pasar a entero
                ' el monto
                oNodo.InnerText = Converter(oNodo.InnerText.Replace(".", "").Replace(",", ""), strChar, lnglong, _align)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function
    'Se define nueva marca para el objeto kOF
    Public Enum EventType
        OnAbort
        OnBlur
        OnChange
        OnClick
        OnError
        OnFocus
        OnLoad
        OnMouseOut
        OnMouseOver
        OnReset
        OnSelect
        OnSubmit
        OnUnload
    End Enum

    ''' <summary>
    ''' Alignment for Converter: Left writes the text first and the pad after it, Right puts the pad
    ''' before the text, and Center splits the pad around it.
    ''' </summary>
    Public Enum _enuAlign
        Right
        Left
        Center
    End Enum

    ''' <summary>
    ''' Code-table service that ListarCodigos queries with StrKeyConn.
    ''' </summary>
    Private ObjTablasCodigos As New GartebexCodigos.GartebexCodigos
    ''' <summary>
    ''' Shared parameter builder. Every method that uses it calls Limpiar first, so its contents
    ''' belong only to the most recent caller.
    ''' </summary>
    Private Param As New Parametros
    Private objErrores As New Errores
    ''' <summary>
    ''' Read once per instance from the BD application setting; it is Nothing when the key is
    ''' absent.
    ''' </summary>
    Private StrKeyConn As String = System.Configuration.ConfigurationSettings.AppSettings.Get("BD")
    '----------------------------------------------------------------------------VALIDAR RUT
    Public Function ValidarRut(ByVal Rut As String) As Boolean
        Dim dig As String
        Rut = Rut.Trim
        Rut = Rut.Replace("-", "")
        Rut = Rut.Replace(".", "")
        ' The length test keeps Substring from getting -1 on empty input; the empty case is then
        ' refused below.
        Dim num As String = If(Rut.Length > 0, Rut.Substring(0, Rut.Length - 1), "")
        Dim mult As String
        Dim sum As String
        Dim largoRut, largoMult As String
        Dim result, i, multiplicador As Integer
        Dim SubRut, SubMult As String
        Dim ModRest As Integer


        If Rut = "0" Or Rut = "" Then
            Return False
        End If
        ' Non-numeric bodies are refused, and a body of all zeros such as "000" compares equal to
        ' 0 and is refused too.
        If IsNumeric(num) Then
            If num = 0 Then
                Return False
            End If
        Else
            Return False
        End If
        dig = Rut.Substring(Rut.Length - 1, 1)
        'este string tiene el largo del Rut que trabaja
        mult = "765432765432"

        'para obtener el largo para la iteracion 
        largoRut = num.Length
        largoMult = mult.Length
        result = 0
        For i = 1 To largoRut
            'obtiene cada uno de los digitos del rut
            SubRut = num.Substring(largoRut - i, 1)
            'obtiene cada uno de los factores de multiplicación
            SubMult = mult.Substring(largoMult - i, 1)
            'en result va almacenando los resultados de la multiplicación
            result = result + (CInt(SubRut) * CInt(SubMult))
        Next i

        ModRest = result Mod 11
        multiplicador = 11 - ModRest
        Select Case multiplicador
            Case 11
                sum = "0"
            Case 10
                sum = "K"
            Case Else
                sum = multiplicador.ToString
        End Select
        'Al final de la funcion analiza que el rut ingresado sea igual al proveniente de la función
        If dig.ToUpper = sum Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the check digit for a RUT body given without one, using the same weighting as
    ''' ValidarRut; "12345678" gives "5". Empty, zero or non-numeric input returns an empty string.
    ''' </summary>
    Public Function CalculaDVRUT(ByVal Rut As String) As String
        Dim DV As String
        Rut = Rut.Trim
        Rut = Rut.Replace("-", "")
        Rut = Rut.Replace(".", "")
        Dim mult As String
        Dim largoRut, largoMult As String
        Dim result, i, multiplicador As Integer
        Dim SubRut, SubMult As String
        Dim ModRest As Integer


        If Rut = "0" Or Rut = "" Then
            Return ""
        End If
        If IsNumeric(Rut) Then
            If Rut = 0 Then
                Return ""
            End If
        Else
            Return ""
        End If
        'este string tiene el largo del Rut que trabaja
        mult = "765432765432"

        'para obtener el largo para la iteracion 
        largoRut = Rut.Length
        largoMult = mult.Length
        result = 0
        For i = 1 To largoRut
            'obtiene cada uno de los digitos del rut
            SubRut = Rut.Substring(largoRut - i, 1)
            'obtiene cada uno de los factores de multiplicación
            SubMult = mult.Substring(largoMult - i, 1)
            'en result va almacenando los resultados de la multiplicación
            result = result + (CInt(SubRut) * CInt(SubMult))

        Next i

        ModRest = result Mod 11
        multiplicador = 11 - ModRest
        Select Case multiplicador
            Case 11
                DV = "0"
            Case 10
                DV = "K"
            Case Else
                DV = multiplicador.ToString
        End Select
        Return DV
    End Function
    ''' <summary>
    ''' Accepts only ten-character strings laid out as two digits, a separator, two digits, a
    ''' separator and four digits. Each part must convert with CInt, and the whole string must also
    ''' parse with CDate under the current culture. The separators are checked only through CDate.
    ''' "31/02/2006" passes the CInt steps but fails CDate.
    ''' </summary>
    Public Function ValidarFecha(ByVal Fecha As String) As Boolean
        Dim Dia, Ano As Integer
        Dim Mes As Integer
        Dim FechaVal As Date
        If Fecha.Length <> 10 Then
            Return False
        End If
        If Fecha.Length = 10 Then
            Try
                Dia = CInt(Fecha.Substring(0, 2))
            Catch ex As Exception
                Return False
            End Try
            Try
                Mes = CInt(Fecha.Substring(3, 2))
            Catch ex As Exception
                Return False
            End Try
            Try
                Ano = CInt(Fecha.Substring(6, 4))
            Catch ex As Exception
                Return False
            End Try

            Try
                FechaVal = CDate(Fecha)
            Catch ex As Exception
                Return False
            End Try

        End If
        Return True
    End Function


    ''' <summary>
    ''' Serializes the DataSet to XML and looks for the first cod_error at any depth. When it
    ''' exists, the method copies whichever of gls_error, src_error, ws_error, met_error and
    ''' num_error are present into the ByRef outputs and returns the cod_error text. It returns "0"
    ''' when no cod_error exists, and "-2" with the exception's message and source when the XML
    ''' cannot be read.
    ''' </summary>
    Public Function RevisaErrores(ByVal DsError As DataSet, ByRef GlsError As String, ByRef SrcError As String, ByRef WsError As String, ByRef MetError As String, ByRef NumError As String) As String
        Dim Xmlnode As XmlNode
        Dim Xmldoc As New XmlDocument

        ' Outputs are cleared first, so values from an earlier call never survive into this one.
        GlsError = ""
        SrcError = ""
        WsError = ""
        MetError = ""
        NumError = ""

        Try
            Xmldoc.LoadXml(DsError.GetXml)
            Xmlnode = Xmldoc.SelectSingleNode("//cod_error")
            If Xmlnode IsNot Nothing Then
                If Xmldoc.SelectSingleNode("//gls_error") IsNot Nothing Then
                    GlsError = Xmldoc.SelectSingleNode("//gls_error").InnerText
                End If
                If Xmldoc.SelectSingleNode("//src_error") IsNot Nothing Then
                    SrcError = Xmldoc.SelectSingleNode("//src_error").InnerText
                End If
                If Xmldoc.SelectSingleNode("//ws_error") IsNot Nothing Then
                    WsError = Xmldoc.SelectSingleNode("//ws_error").InnerText
                End If
                If Xmldoc.SelectSingleNode("//met_error") IsNot Nothing Then
                    MetError = Xmldoc.SelectSingleNode("//met_error").InnerText
                End If
                If Xmldoc.SelectSingleNode("//num_error") IsNot Nothing Then
                    NumError = Xmldoc.SelectSingleNode("//num_error").InnerText
                End If


                Return Xmlnode.InnerText
            Else
                Return "0"
            End If
        Catch ex As Exception
            GlsError = ex.Message
            SrcError = ex.Source
            WsError = "Pre_Gartebex_Libreria.dll"
            MetError = "RevisaErrores"

            Return "-2"
        End Try
    End Function


    '----------------------------------------------------------------------------FORMATEAR RUT
    Public Function FormatearRut(ByVal sRut As String)
        Dim Con, i As Integer
        Dim Rut, Dev As String

        'Limpiar las cadenas
        sRut = sRut.Replace(" ", "")

        'Por 20 MILLONES, guarda *****************************************************
        sRut = DesFormatearRut(sRut)

        Dev = ""

        For i = sRut.Length To 1 Step -1
            Dev = Dev & sRut.Substring(i - 1, 1)
        Next

        Rut = Dev.Substring(0, 1) & "-"

        Con = 0
        For i = 2 To sRut.Length
            If Con = 3 Then
                Rut = Rut & "."
                Con = 1
            Else
                Con = Con + 1
            End If

            Rut = Rut & Dev.Substring(i - 1, 1)

        Next

        For i = Rut.Length To 1 Step -1
            FormatearRut = FormatearRut & Rut.Substring(i - 1, 1)
        Next
    End Function
    ''' <summary>
    ''' Removes spaces, dots and hyphens, so "12.345.678-5" becomes "123456785".
    ''' </summary>
    Public Function DesFormatearRut(ByVal sRut As String) As String
        Dim NewRut As String
        NewRut = sRut.Replace(" ", "")
        NewRut = NewRut.Replace(".", "")
        NewRut = NewRut.Replace("-", "")
        DesFormatearRut = NewRut
    End Function
    ''' <summary>
    ''' Everything but the last character. It expects an unformatted RUT and throws on an empty
    ''' string.
    ''' </summary>
    Public Function ObtRutParteNum(ByVal rut As String) As String
        ObtRutParteNum = rut.Substring(0, rut.Length - 1)
    End Function
    ''' <summary>
    ''' The last character, the check digit in an unformatted RUT; it throws on an empty string.
    ''' </summary>
    Public Function ObtRutParteDV(ByVal rut As String) As String
        ObtRutParteDV = rut.Substring(rut.Length - 1, 1)
    End Function


    '----------------------------------------------------------------------------FORMATEAR MONTO

    Public Function FormatearMonto(ByVal Monto As String) As String
        Dim Decimales, Entero As Double
        Try

            If Monto <> "0" Then
                Dim Tmp As Long
                Tmp = System.Math.Round(Val(Monto), 0)
                Decimales = Tmp - Val(Monto)
                If Decimales = 0 Then
                    Monto = System.Math.Round(Val(Monto), 0)
                End If
                Entero = Val(Monto)

                Monto = String.Format("{0:#,###}", Entero)
                Monto = Monto.Replace(",", ".")
                FormatearMonto = Monto
            Else
                FormatearMonto = Monto
            End If
        Catch ex As Exception
            FormatearMonto = Monto
        End Try
    End Function
    ''' <summary>
    ''' FormatNumber with -1 uses the current culture's default number of decimal digits, and Val
    ''' again reads "." as the decimal point.
    ''' </summary>
    Public Function FormatearMontoxsl(ByVal Monto As String) As String
        FormatearMontoxsl = FormatNumber(Val(Monto), -1)
    End Function

    ''' <summary>
    ''' Returns the text of the first element named NomParametro at any depth of the DataSet's XML.
    ''' It returns "" when there is no such element and "-1" when the XML or the XPath cannot be
    ''' processed.
    ''' </summary>
    Public Function GetParametroXMLDs(ByVal MyDataSet As DataSet, ByVal NomParametro As String) As String
        Dim Xmlnode As XmlNode
        Dim Xmldoc As New XmlDocument

        Try
            Xmldoc.LoadXml(MyDataSet.GetXml)
            Xmlnode = Xmldoc.SelectSingleNode("//" & NomParametro)
            If Xmlnode IsNot Nothing Then
                GetParametroXMLDs = Xmlnode.InnerText
            Else
                GetParametroXMLDs = ""
            End If
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetParametroXMLDs, on a raw XML string.
    ''' </summary>
    Public Function GetParametroXMLString(ByVal MyString As String, ByVal NomParametro As String) As String
        Dim Xmlnode As XmlNode
        Dim Xmldoc As New XmlDocument

        Try
            Xmldoc.LoadXml(MyString)
            Xmlnode = Xmldoc.SelectSingleNode("//" & NomParametro)
            If Xmlnode IsNot Nothing Then
                GetParametroXMLString = Xmlnode.InnerText
            Else
                GetParametroXMLString = ""
            End If
        Catch ex As Exception
            Return "-1"
        End Try
    End Function
    ''' <summary>
    ''' An empty tipoformato uses FormatearMonto; any other value, whatever it says, uses
    ''' FormatearMontoxsl.
    ''' </summary>
    Public Function FormatearMontoXML(ByRef objXML As XmlDataDocument, ByVal NomParametro As String, Optional ByVal tipoformato As String = "") As String
        Try
            Dim oNodo As XmlNode
            objXML.DataSet.EnforceConstraints = False
            For Each oNodo In objXML.SelectNodes("//" & NomParametro)
                If tipoformato = "" Then
                    oNodo.InnerText = FormatearMonto(oNodo.InnerText)
                Else
                    oNodo.InnerText = FormatearMontoxsl(oNodo.InnerText)
                End If
            Next
            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Keeps the first ten characters, removes "-" and "/", and hands the rest to FormatearFecha,
    ''' which reads year, month and day in that order: "2006-03-25T00:00:00" becomes "20060325" and
    ''' then "25/03/2006".
    ''' </summary>
    Public Function FormatearFechaXML(ByRef objXML As XmlDataDocument, ByVal NomParametro As String) As String
        Try
            objXML.DataSet.EnforceConstraints = False

            Dim oNodo As XmlNode

            For Each oNodo In objXML.SelectNodes("//" & NomParametro)
                oNodo.InnerText = FormatearFecha(Left(oNodo.InnerText, 10).Replace("-", "").Replace("/", ""))
            Next

            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function
    '----------------------------------------------------------------------------FORMATEAR RUT
    Public Function FormatearRUTXML(ByRef objXML As XmlDataDocument, ByVal NomParametro As String) As String
        Try
            Dim oNodo As XmlNode
            objXML.DataSet.EnforceConstraints = False

            For Each oNodo In objXML.SelectNodes("//" & NomParametro)
                oNodo.InnerText = FormatearRut(oNodo.InnerText)
            Next

            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function
    '----------------------------------------------------------------------------FORMATEAR CAMPO DEL XML

    Public Function FormatoCampoXML(ByRef objXML As XmlDataDocument, ByVal NomParametro As String, ByVal Largo As Integer, ByVal Caracter As String, ByVal Alineado As String) As String
        Try
            Dim oNodo As XmlNode
            Dim CampoTexto As String
            objXML.DataSet.EnforceConstraints = False

            For Each oNodo In objXML.SelectNodes("//" & NomParametro)
                CampoTexto = oNodo.InnerText
                Select Case Alineado
                    Case "D" 'Derecha
                        oNodo.InnerText = CampoTexto.PadLeft(Largo, Caracter)
                    Case "I" 'Izquierda
                        oNodo.InnerText = CampoTexto.PadRight(Largo, Caracter)
                    Case Else
                        oNodo.InnerText = CampoTexto
                End Select
            Next

            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Finds the first usuario1 element whose ctxID child equals NomVariable and returns its
    ''' ctx_valor text. A missing element gives "", and so does any exception, including a matching
    ''' element with no ctx_valor.
    ''' </summary>
    Public Function RecuperarVariableSesion(ByVal MyDataSet As DataSet, ByVal NomVariable As String) As String
        Dim Xmlnode As XmlNode
        Dim Xmldoc As New XmlDocument

        Try
            Xmldoc.LoadXml(MyDataSet.GetXml)
            Xmlnode = Xmldoc.SelectSingleNode("//usuario1[ctxID = '" & NomVariable & "']")
            If Xmlnode IsNot Nothing Then
                RecuperarVariableSesion = Xmlnode.SelectSingleNode("ctx_valor").InnerText
            Else
                RecuperarVariableSesion = ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' True when the DataSet's XML contains any usuario1 element. A DataSet that cannot be
    ''' serialized also gives False.
    ''' </summary>
    Public Function VerificaContexto(MyDataSet As DataSet) As Boolean
        Dim Xmlnode As XmlNode
        Dim Xmldoc As New XmlDocument

        Try
            Xmldoc.LoadXml(MyDataSet.GetXml)
            Xmlnode = Xmldoc.SelectSingleNode("//usuario1")
            If Xmlnode IsNot Nothing Then
                VerificaContexto = True
            Else
                VerificaContexto = False
            End If
        Catch ex As Exception
            VerificaContexto = False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites each node's decimal text in base 36 through Dec2Any, so "1295" becomes "ZZ" (35 ×
    ''' 36 + 35). Text that does not convert to Long makes the method return "-1". A "0" node
    ''' becomes an empty string because Dec2Any's loop never runs.
    ''' </summary>
    Public Function ConstruirTraking(ByRef objXML As XmlDataDocument, ByVal NomParametro As String) As String

        Try
            objXML.DataSet.EnforceConstraints = False
            For Each oNodo As XmlNode In objXML.SelectNodes("//" & NomParametro)
                oNodo.InnerText = Dec2Any(oNodo.InnerText, 36)
            Next
            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Divides by the base repeatedly and puts each remainder's symbol in front of the buffer, so
    ''' the most significant digit ends up first. For 255 in base 16: 255 mod 16 = 15 gives "F",
    ''' then 15 mod 16 = 15 gives "FF". Zero returns an empty string.
    ''' </summary>
    Public Function Dec2Any(ByVal number As Long, ByVal base As Short) As String
        If number < 0 Then
            Throw New ArgumentException("The value to be converted " & _
                "must be positive")
        End If
        If base < 2 Or base > 36 Then
            Throw New ArgumentException("Base must be in range 2-36")
        End If
        Dim buffer As New System.Text.StringBuilder
        Dim remainder As Integer
        ' The Long is tested as a Boolean, so the loop stops when the quotient reaches 0.
        Do While number
            remainder = number Mod base
            number \= base
            buffer.Insert(0, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"(remainder))
        Loop
        Return buffer.ToString
    End Function

    ''' <summary>
    ''' Inverse of Dec2Any. It uppercases the input, limits the alphabet to the first base symbols,
    ''' and builds the value as result × base + digit, so "zz" in base 36 gives 1295. A symbol
    ''' outside the alphabet throws, and empty input returns 0.
    ''' </summary>
    Public Function Any2Dec(ByVal otherBaseNumber As String, _
        ByVal base As Integer) As Long
        If base < 2 Or base > 36 Then
            Throw New ArgumentException("Base must be in range 2-36")
        End If
        Dim key As String
        Dim chr As Char
        Dim digit As Long
        Dim i As Integer
        Dim result As Long
        key = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ".Substring(0, base)
        '...Validate number and compute its value
        otherBaseNumber = otherBaseNumber.ToUpper
        For i = 0 To otherBaseNumber.Length - 1
            chr = otherBaseNumber.Chars(i)
            digit = key.IndexOf(chr)
            If digit < 0 Then
                Throw New ArgumentException("Invalid character")
            End If
            result = result * base + digit
        Next
        Return result
    End Function

    ''' <summary>
    ''' Lower-case attribute names for each EventType member; a value outside the enum returns
    ''' Nothing.
    ''' </summary>
    Private Function GetEvent(ByVal _EventType As EventType) As String
        Select Case _EventType
            Case EventType.OnAbort
                Return "onabort"
            Case EventType.OnBlur
                Return "onblur"
            Case EventType.OnChange
                Return "onchange"
            Case EventType.OnClick
                Return "onclick"
            Case EventType.OnError
                Return "onerror"
            Case EventType.OnFocus
                Return "onfocus"
            Case EventType.OnLoad
                Return "onload"
            Case EventType.OnMouseOut
                Return "onmouseout"
            Case EventType.OnMouseOver
                Return "onmouseover"
            Case EventType.OnReset
                Return "onreset"
            Case EventType.OnSelect
                Return "onselect"
            Case EventType.OnSubmit
                Return "onsubmit"
            Case EventType.OnUnload
                Return "onunload"
        End Select
    End Function

    ''' <summary>
    ''' Registers the disableSubmit and checkSubmit script once per page under the key
    ''' DisableSubmitv10, so every button wired by AttachDisableSubmit shares one copy. The
    ''' page-level submitcount lets the first submit through and blocks each later one, with an
    ''' alert when asked for. When client validation runs and fails, disableSubmit returns true
    ''' without touching submitcount, so a corrected form can still be sent.
    ''' </summary>
    Private Sub InsertCodeForDisableSubmit(ByVal Page As Page)
        Try
            If Not Page.IsClientScriptBlockRegistered("DisableSubmitv10") Then

                ' Generate the script block
                Dim strJS As StringBuilder = New StringBuilder

                strJS.Append("<script language=""javascript"">" & vbCrLf)
                strJS.Append(vbTab & "<!--" & vbCrLf)
                strJS.Append("var submitcount=0;" & vbCrLf)
                strJS.Append(vbTab & vbTab & "function disableSubmit(causesValidation,alertMessage,showAlertPopUp)" & vbCrLf)
                strJS.Append(vbTab & vbTab & "{ " & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "if ((typeof(Page_ClientValidate)=='function') && (causesValidation))" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "if(Page_ClientValidate()==true)" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & vbTab & "return checkSubmit(alertMessage, showAlertPopUp);" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "else" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & vbTab & "return true;" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "else" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "return checkSubmit(alertMessage,showAlertPopUp);" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & "function checkSubmit(alertMessage,showAlertPopUp)" & vbCrLf)
                strJS.Append(vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "if (submitcount==0)" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "submitcount++; return true;" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "else" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "{" & vbCrLf)
                ' The flag arrives as text because AttachDisableSubmit passes Boolean.ToString,
                ' which gives "True" or "False".
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "if (showAlertPopUp=='True')" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & vbTab & "alert(alertMessage); return false;" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "else" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "{" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & vbTab & "return false;" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & vbTab & "}" & vbCrLf)
                strJS.Append(vbTab & vbTab & "}" & vbCrLf)
                strJS.Append("//-->" & vbCrLf)
                strJS.Append("</script>" & vbCrLf)

                ' Insert the script block
                Page.RegisterClientScriptBlock("DisableSubmitv10", strJS.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the shared script is registered, then sets the chosen event attribute on the
    ''' button. The handler passes disableSubmit the button's CausesValidation flag as a JS boolean,
    ''' the message and the popup flag.
    ''' </summary>
    Public Sub AttachDisableSubmit(ByVal Page As Page, _
        ByVal Button As Button, _
        ByVal _EventType As EventType, _
        Optional ByVal alertMessage As String = "This form has already been submitted.", Optional ByVal showAlertPopUp As Boolean = True)

        Try
            ' Insert the script block
            InsertCodeForDisableSubmit(Page)

            ' Register button w/ checkSubmit()
            Dim gEvent As String = GetEvent(_EventType)
            Dim causesValidation As String

            If Button.CausesValidation Then
                causesValidation = "true"
            Else
                causesValidation = "false"
            End If

            ' The message is encoded with JavaScriptStringEncode because it sits inside a
            ' single-quoted JS literal.
            Button.Attributes.Add(gEvent, "javascript:return disableSubmit(" & causesValidation & ",'" & HttpUtility.JavaScriptStringEncode(alertMessage) & "', '" & showAlertPopUp.ToString & "');")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Late-bound call, so any object with an Attributes collection works; an object without one
    ''' fails at run time.
    ''' </summary>
    Public Function ConfigurarBoton(ByVal btnConfigurar As Object, ByVal Evento As String, ByVal Atributo As String)
        btnConfigurar.Attributes.Add(Evento, Atributo)
    End Function

    ''' <summary>
    ''' Registers a startup script that focuses the element named Campo in the page's first form.
    ''' NombreCodigo is the registration key, so the same key registers only once per page.
    ''' </summary>
    Public Function SetearFoco(ByVal pagina As System.Web.UI.Page, ByVal NombreCodigo As String, ByVal Campo As String)
        pagina.RegisterStartupScript(NombreCodigo, "<script language=javascript> document.forms[0]['" & Campo & "'].focus(); </script>")
    End Function

    ''' <summary>
    ''' With ConTimeout the alert is delayed by setTimeout; the message then sits in a single-quoted
    ''' literal inside a double-quoted string, so it is encoded twice to survive both levels.
    ''' Without the delay it is encoded once.
    ''' </summary>
    Public Function DespliegaAlert(ByVal pagina As System.Web.UI.Page, ByVal NombreCodigo As String, ByVal Mensaje As String, Optional ByVal ConTimeout As Boolean = True)
        If ConTimeout Then
            pagina.RegisterStartupScript(NombreCodigo, "<script language=javascript> setTimeout(""alert('" & HttpUtility.JavaScriptStringEncode(HttpUtility.JavaScriptStringEncode(Mensaje)) & "')"",1); </script>")
        Else
            pagina.RegisterStartupScript(NombreCodigo, "<script language=javascript>alert('" & HttpUtility.JavaScriptStringEncode(Mensaje) & "'); </script>")
        End If
    End Function

    ''' <summary>
    ''' Parses with es-CL rules (dot for grouping, comma for decimals) and writes the value back
    ''' with the current culture, so "1.234,5" becomes 1234.5 in local notation. Text that cannot be
    ''' parsed is returned unchanged.
    ''' </summary>
    Public Function FormatearMontoNumero(ByVal Monto As String) As String
        Dim NumberFor As NumberFormatInfo
        NumberFor = New CultureInfo("es-CL", False).NumberFormat
        Try
            Monto = Convert.ToDecimal(Monto, NumberFor).ToString
            Return Monto
        Catch
            Return Monto
        End Try
    End Function

    ''' <summary>
    ''' Fills dropLista from a code table. It builds a parametros XML through Param, calls
    ''' TablasCodigos with StrKeyConn, and binds only when objErrores.RevisarErrores returns 0. The
    ''' text and value fields default to cod_glosa and cod_codigo.
    ''' </summary>
    Public Sub ListarCodigos(ByVal Aplicacion As String, ByVal Servicio As String, ByVal Sesion As String, ByVal Response As HttpResponse, ByRef idMsgError As Com_MsgError, ByVal TipoCodigo As String, ByVal dropLista As DropDownList, Optional ByVal Orden As String = "", Optional ByVal Inicio As String = "", Optional ByVal NoVan As String = "", Optional ByVal SoloVan As String = "", Optional ByVal CampoValor As String = "", Optional ByVal CampoTexto As String = "", Optional ByVal lblLista As Label = Nothing)
        Dim Ds As New DataSet
        Param.Limpiar()
        Param.Agregar("tipocodigo", TipoCodigo)
        Param.Agregar("orden", Orden)
        Param.Agregar("inicio", Inicio)
        Param.Agregar("NoVan", NoVan)
        Param.Agregar("SoloVan", SoloVan)
        Param.Agregar("SesID", Sesion)
        Ds.Clear()
        Ds = ObjTablasCodigos.TablasCodigos(StrKeyConn, Param.GeneraDocXML("parametros"))
        If objErrores.RevisarErrores(Ds, idMsgError, Response, Aplicacion, Servicio, False) = 0 Then
            dropLista.DataSource = Ds
            If CampoTexto = "" Then
                dropLista.DataTextField = "cod_glosa"
            Else
                dropLista.DataTextField = CampoTexto
            End If

            If CampoValor = "" Then
                dropLista.DataValueField = "cod_codigo"
            Else
                dropLista.DataValueField = CampoValor
            End If
            dropLista.DataBind()
        End If
        If Not lblLista Is Nothing Then
            ' This check runs even when binding was skipped. A list with exactly one item is then
            ' hidden and the given label shows that item's text instead.
            If dropLista.Items.Count = 1 Then
                lblLista.Visible = True
                lblLista.Text = dropLista.SelectedItem.Text
                dropLista.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps "1" to "12" to Spanish month names. Zero-padded values such as "01", and any other
    ''' text, come back unchanged.
    ''' </summary>
    Public Function ListarMes(ByVal Mes As String) As String
        Select Case Mes
            Case "1"
                Mes = "Enero"
            Case "2"
                Mes = "Febrero"
            Case "3"
                Mes = "Marzo"
            Case "4"
                Mes = "Abril"
            Case "5"
                Mes = "Mayo"
            Case "6"
                Mes = "Junio"
            Case "7"
                Mes = "Julio"
            Case "8"
                Mes = "Agosto"
            Case "9"
                Mes = "Septiembre"
            Case "10"
                Mes = "Octubre"
            Case "11"
                Mes = "Noviembre"
            Case "12"
                Mes = "Diciembre"
        End Select
        Return Mes
    End Function

    ''' <summary>
    ''' NomPadre is an XPath; the new empty element, with no namespace, is appended under the first
    ''' match. No match leaves XmlNodoPadre as Nothing, and AppendChild then throws.
    ''' </summary>
    Public Sub AgregaElementoSinTexto(ByRef XmlDatos As XmlDocument, ByVal NomPadre As String, ByVal NomElemento As String)
        Dim XmlNodoPadre As XmlNode
        Dim XmlNodoNuevo As XmlNode
        XmlNodoPadre = XmlDatos.SelectSingleNode(NomPadre)
        XmlNodoNuevo = XmlDatos.CreateNode(XmlNodeType.Element, NomElemento, "")
        XmlNodoPadre.AppendChild(XmlNodoNuevo)
    End Sub

    ''' <summary>
    ''' Creates NewNodoPadre in XmlDatos and deep-copies under it every match of FiltroHijo from
    ''' XMLHijo, then appends it under the first FiltroPadre match. ImportNode is needed because a
    ''' node cannot be appended to a document other than its owner.
    ''' </summary>
    Public Sub AgregaArbolXML(ByRef XmlDatos As XmlDocument, ByVal FiltroPadre As String, ByVal XMLHijo As XmlDocument, ByVal FiltroHijo As String, ByVal NewNodoPadre As String)
        Dim XmlNodoPadre As XmlElement
        Dim XmlNodoNuevoPadre As XmlElement
        Dim XmlNodoHijo As XmlElement
        Dim XmlNodoNuevoHijo As XmlElement

        XmlNodoPadre = XmlDatos.SelectSingleNode(FiltroPadre)
        XmlNodoNuevoPadre = XmlDatos.CreateElement(NewNodoPadre)

        For Each XmlNodoHijo In XMLHijo.SelectNodes(FiltroHijo)
            XmlNodoNuevoHijo = XmlDatos.ImportNode(XmlNodoHijo, True)
            XmlNodoNuevoPadre.AppendChild(XmlNodoNuevoHijo)
        Next

        XmlNodoPadre.AppendChild(XmlNodoNuevoPadre)
    End Sub

    ''' <summary>
    ''' Loads sesID, ctxID and ctx_valor into Param; when an exception occurs, the error DataSet
    ''' from ComponeMensajeError is returned.
    ''' </summary>
    Public Function AgregaDatosSession(ByVal sesID As String, ByVal Nombre As String, ByVal valor As String)
        Try
            Param.Limpiar()
            Param.Agregar("sesID", sesID)
            Param.Agregar("ctxID", Nombre)
            Param.Agregar("ctx_valor", valor)
            Dim ds As DataSet
            Return ds
        Catch ex As Exception
            Return ComponeMensajeError(ex, "Com_Libreria", "AgregaDatosSesion")
        End Try
    End Function

    ''' <summary>
    ''' Same as AgregaElementoSinTexto, but the new element gets Texto, which InnerText stores as
    ''' escaped text rather than markup.
    ''' </summary>
    Public Sub AgregaElementoConTexto(ByRef XmlDatos As XmlDocument, ByVal NomPadre As String, ByVal NomElemento As String, ByVal Texto As String)
        Dim XmlNodoPadre As XmlNode
        Dim XmlNodoNuevo As XmlNode
        XmlNodoPadre = XmlDatos.SelectSingleNode(NomPadre)
        XmlNodoNuevo = XmlDatos.CreateNode(XmlNodeType.Element, NomElemento, "")
        XmlNodoNuevo.InnerText = Texto
        XmlNodoPadre.AppendChild(XmlNodoNuevo)

    End Sub

    ''' <summary>
    ''' Wires onKeyUp on the number box and the check-digit box to a client function ConfigurarRut.
    ''' That function gets the full, number and digit inputs, found by their server IDs in the
    ''' page's first form, and has to be defined by the page.
    ''' </summary>
    Public Function ConfigurarValidacionRut(ByVal ParteNumerica As TextBox, ByVal ParteDigito As TextBox, ByVal RutCompleto As TextBox)
        Dim NomRutNum As String
        Dim NomRutDv As String
        Dim NomRutComp As String

        NomRutNum = ParteNumerica.ID
        NomRutDv = ParteDigito.ID
        NomRutComp = RutCompleto.ID

        ParteNumerica.Attributes.Add("onKeyUp", "javascript: ConfigurarRut(document.forms[0]['" & NomRutComp & "'], document.forms[0]['" & NomRutNum & "'], document.forms[0]['" & NomRutDv & "']);")
        ParteDigito.Attributes.Add("onKeyUp", "javascript: ConfigurarRut(document.forms[0]['" & NomRutComp & "'], document.forms[0]['" & NomRutNum & "'], document.forms[0]['" & NomRutDv & "']);")
    End Function

    ''' <summary>
    ''' Three lower-case letters followed by a three-digit number, for example "kqb517".
    ''' NumeroAzar(26) + 97 gives character codes 97 to 122, the letters a to z, and NumeroAzar(900)
    ''' + 100 gives 100 to 999.
    ''' </summary>
    Public Function RandomPassword()
        Dim Letra As Integer
        Dim Palabra As String = ""

        Letra = NumeroAzar(26) + 97
        Palabra = Palabra & Chr(Letra)

        Letra = NumeroAzar(26) + 97
        Palabra = Palabra & Chr(Letra)

        Letra = NumeroAzar(26) + 97
        Palabra = Palabra & Chr(Letra)

        Letra = NumeroAzar(900) + 100
        Palabra = Palabra & Letra

        RandomPassword = Palabra
    End Function

    ''' <summary>
    ''' Reads four bytes from the cryptographic generator as a UInt32 and takes it mod Maximo,
    ''' giving 0 to Maximo - 1. A Maximo of 0 throws on the division.
    ''' </summary>
    Private Function NumeroAzar(ByVal Maximo As Integer) As Integer
        Dim Bytes(3) As Byte
        Using Generador As New RNGCryptoServiceProvider
            Generador.GetBytes(Bytes)
        End Using
        Return CInt(BitConverter.ToUInt32(Bytes, 0) Mod CUInt(Maximo))
    End Function

    ''' <summary>
    ''' Typed form of ConfigurarBoton for image buttons.
    ''' </summary>
    Public Function ConfigurarImagenBoton(ByVal btnConfigurar As ImageButton, ByVal Evento As String, ByVal Atributo As String)
        btnConfigurar.Attributes.Add(Evento, Atributo)
    End Function

    ''' <summary>
    ''' Builds a one-record error DataSet with cod_error "-2" from the exception's message, source
    ''' and failing method name, plus the caller's identifiers. RevisaErrores reads back the same
    ''' element names, except tgt_error.
    ''' </summary>
    Public Function ComponeMensajeError(ByVal ex As Exception, ByVal ws_error As String, ByVal met_error As String) As DataSet
        Param.Limpiar()
        Param.Agregar("cod_error", "-2")
        Param.Agregar("gls_error", ex.Message)
        Param.Agregar("src_error", ex.Source)
        Param.Agregar("tgt_error", ex.TargetSite.Name)
        Param.Agregar("ws_error", ws_error)
        Param.Agregar("met_error", met_error)


        Dim objStrReader As New StringReader(Param.GeneraXML("error").InnerXml)
        Dim DsX As New DataSet
        DsX.ReadXml(objStrReader)
        Return DsX
    End Function

    ''' <summary>
    ''' Same layout as the exception overload, built from plain strings; cod_error defaults to "-2".
    ''' </summary>
    Public Function ComponeMensajeError(ByVal gls_error As String, ByVal src_error As String, ByVal tgt_error As String, ByVal ws_error As String, ByVal met_error As String, Optional ByVal cod_error As String = "-2") As DataSet
        Param.Limpiar()
        Param.Agregar("cod_error", cod_error)
        Param.Agregar("gls_error", gls_error)
        Param.Agregar("src_error", src_error)
        Param.Agregar("tgt_error", tgt_error)
        Param.Agregar("ws_error", ws_error)
        Param.Agregar("met_error", met_error)

        Dim objStrReader As New StringReader(Param.GeneraXML("error").InnerXml)
        Dim DsX As New DataSet
        DsX.ReadXml(objStrReader)
        Return DsX
    End Function

    ''' <summary>
    ''' Loads sesID and the name as param into Param. On an exception, the catch builds and returns
    ''' the same error DataSet layout as ComponeMensajeError, with Com_Libreria and this method's
    ''' name as identifiers.
    ''' </summary>
    Public Function LimpiarContextoSesion(ByVal sesID As String, ByVal Nombre As String) As DataSet
        Try
            Param.Limpiar()
            Param.Agregar("sesID", sesID)
            Param.Agregar("param", Nombre)

        Catch ex As Exception
            ' en caso de error
            Param.Limpiar()
            Param.Agregar("cod_error", "-2")
            Param.Agregar("gls_error", ex.Message)
            Param.Agregar("src_error", ex.Source)
            Param.Agregar("tgt_error", ex.TargetSite.Name)
            Param.Agregar("ws_error", "Com_Libreria")
            Param.Agregar("met_error", "LimpiarContextoSesion")


            Dim objStrReader As New StringReader(Param.GeneraXML("error").InnerXml)
            Dim DsX As New DataSet
            DsX.ReadXml(objStrReader)

            Return DsX
        End Try
    End Function
    ''' <summary>
    ''' Sends each node's text to the formatter that TipoFormato names; unknown types fall back to
    ''' FormatearMontoMoneda, as "MONEDA" does. This version works on a plain XmlDocument, so no
    ''' DataSet constraint flag needs clearing.
    ''' </summary>
    Public Function FormatearMontoDocXML(ByRef objXML As XmlDocument, ByVal NomParametro As String, Optional ByVal TipoFormato As String = "MONEDA") As String
        Try
            For Each oNodo As XmlNode In objXML.SelectNodes("//" & NomParametro)
                Select Case TipoFormato
                    Case "MONTO"
                        oNodo.InnerText = FormatearMonto(oNodo.InnerText)
                        ' FormatearMonto returns an empty string for amounts that round to zero,
                        ' so this puts "0" back.
                        If oNodo.InnerText = "" Then oNodo.InnerText = "0"
                    Case "RUT"
                        oNodo.InnerText = FormatearRut(oNodo.InnerText)
                    Case "NUMERO"
                        oNodo.InnerText = FormatearMontoNumero(oNodo.InnerText)
                    Case "MONEDA"
                        oNodo.InnerText = FormatearMontoMoneda(oNodo.InnerText)
                    Case "FECHA"
                        oNodo.InnerText = FormatearFecha(oNodo.InnerText)
                    Case "HORA"
                        oNodo.InnerText = FormatearHora(oNodo.InnerText)
                    Case "NUMEXCEL"
                        oNodo.InnerText = FormatearNumeroExcel(oNodo.InnerText)
                    Case Else
                        oNodo.InnerText = FormatearMontoMoneda(oNodo.InnerText)
                End Select
            Next
            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Reads yyyyMMdd text and writes day, month and year joined by the given separator: "20060325"
    ''' with "-" gives "25-03-2006". Blank text, or text equal to 0, is cleared.
    ''' </summary>
    Public Function FormatearFechaDocXML(ByRef objXML As XmlDocument, ByVal NomParametro As String, ByVal caracterdeseparacion As String) As String
        Dim fecha As String
        Try

            For Each oNodo As XmlNode In objXML.SelectNodes("//" & NomParametro)
                fecha = oNodo.InnerText
                ' OrElse keeps blank text away from the numeric comparison. Text that is not
                ' numeric, such as "2006-03-25", throws in that comparison, so the method returns
                ' "-1".
                If Trim(fecha) = "" OrElse fecha = 0 Then
                    oNodo.InnerText = ""
                Else
                    oNodo.InnerText = Mid(fecha, 7, 2) & caracterdeseparacion & Mid(fecha, 5, 2) & caracterdeseparacion & Mid(fecha, 1, 4)
                End If
            Next
            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' With Tipo "COMPROBANTE" the amount must pass CInt; a positive value is written with "$" and
    ''' grouping from the current culture, and anything else gives "$0". Otherwise Val reads it with
    ''' "." as the decimal point, and es-CL "N" formatting is used for "NUMERO" or es-CL currency
    ''' formatting for any other Tipo. Any exception returns the input unchanged.
    ''' </summary>
    Public Function FormatearMontoMoneda(ByVal Monto As String, Optional ByRef Tipo As String = "") As String
        Try
            Dim Entero As Decimal
            If Tipo = "COMPROBANTE" Then
                Entero = FormatNumber(CInt(Monto), -1)
                If (Entero > 0) Then
                    Monto = String.Format("{0:$#,###.##}", Entero)
                Else
                    Monto = "$0"
                End If
            Else
                Entero = Val(Monto)
                Dim NumberFor As NumberFormatInfo
                NumberFor = New CultureInfo("es-CL", False).NumberFormat
                If Tipo = "NUMERO" Then
                    Monto = Entero.ToString("N", NumberFor)
                Else
                    Monto = Entero.ToString("C", NumberFor)
                End If
            End If
            Return Monto
        Catch ex As Exception
            Return Monto
        End Try
    End Function

    ''' <summary>
    ''' Reads yyyyMMdd and returns dd/MM/yyyy. Mid returns empty pieces past the end instead of
    ''' throwing, so a short input such as "2006" gives "//2006".
    ''' </summary>
    Public Function FormatearFecha(ByVal Fecha As String) As String
        Dim Salto As String = "/"
        Try
            Return Mid(Fecha, 7, 2) & Salto & Mid(Fecha, 5, 2) & Salto & Mid(Fecha, 1, 4)
        Catch ex As Exception
            Return Fecha
        End Try
    End Function

    ''' <summary>
    ''' Both results are converted to String. A value that cannot convert, such as DBNull.Value,
    ''' ends up in the Catch, which returns Value2 instead.
    ''' </summary>
    Public Function IsNull(ByVal Value1 As Object, ByVal Value2 As Object) As String
        Try
            If Value1 Is Nothing Then
                Return Value2
            Else
                Return Value1
            End If
        Catch
            Return Value2
        End Try
    End Function


    ''' <summary>
    ''' Val reads the digits, and the ##:##:## pattern puts colons between digit pairs counted from
    ''' the right: "143005" gives "14:30:05" and "93005" gives "9:30:05".
    ''' </summary>
    Public Function FormatearHora(ByVal Hora As String) As String
        Try
            Dim Entero As Double
            Entero = Val(Hora)
            Hora = String.Format("{0:##:##:##}", Entero)
            Return Hora
        Catch ex As Exception
            Return Hora
        End Try
    End Function

    ''' <summary>
    ''' Changes every "." into the current culture's currency decimal separator, so "1234.5" becomes
    ''' "1234,5" under a comma-decimal culture; existing commas are left alone.
    ''' </summary>
    Public Function FormatearNumeroExcel(ByVal Valor As String) As String
        Try
            Dim DecimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
            Valor = Valor.Replace(".", DecimalSeparator)
            Return Valor
        Catch ex As Exception
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' Writes each node's amount in Spanish words followed by PESOS, and adds the fractional part
    ''' in words with CENTAVOS. The text is parsed with en-US rules, so "." is the decimal point.
    ''' Trace: "1234.5" gives "UN MIL DOSCIENTOS TREINTA Y CUATRO PESOS CINCUENTA CENTAVOS". A node
    ''' that does not parse makes the method return "-1".
    ''' </summary>
    Public Function FormatearMontoEscritoXML(ByRef objXML As XmlDocument, ByVal NomParametro As String, Optional ByVal TipoFormato As String = "MONEDA") As String
        Dim Monto As Decimal
        Dim NumberFor As NumberFormatInfo
        NumberFor = New CultureInfo("en-us", False).NumberFormat
        Try
            For Each oNodo As XmlNode In objXML.SelectNodes("//" & NomParametro)
                Monto = Convert.ToDecimal(oNodo.InnerText, NumberFor)
                ' Written to the field directly, which bypasses the minimum of 30 that largo_ini
                ' enforces. At 100 most amounts fit on one line, and both lines are joined anyway.
                mlargo_ini = 100
                ' Decimal.ToString uses the current culture, so "." and "," are both turned into
                ' "," before splitting; piece 0 is the integer part.
                mmonto_num = CDbl(Split(Monto.ToString().Replace(".", ","), ",")(0))
                Genera_texto()
                Dim transformacion1 As String
                transformacion1 = mtexto_ini + mtexto_ter + " PESOS "

                Dim transformacion2 As String
                ' The fractional digits, padded to two (".5" is fifty), are converted as their
                ' own whole number and labelled CENTAVOS. A zero fraction adds nothing.
                If Split(Monto.ToString().Replace(".", ","), ",").Length > 1 Then
                    If Not (CInt(Split(Monto.ToString().Replace(".", ","), ",")(1)) = 0) Then
                        mmonto_num = CDbl(Split(Monto.ToString().Replace(".", ","), ",")(1).PadRight(2, "0"c))
                        Genera_texto()
                        transformacion2 = mtexto_ini + mtexto_ter + " CENTAVOS"
                    Else
                        transformacion2 = ""
                    End If
                Else
                    transformacion2 = ""
                End If
                oNodo.InnerText = transformacion1 & transformacion2
            Next
            Return "0"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function


#Region "Función que trasforma numeros a su representación en letras"

    Private mlargo_ini As Integer
    Private mtexto_ini As String
    Private mtexto_ter As String
    Private mmonto_num As Double
    Private monto_car As String
    Private contador As Integer
    Private numero1 As Integer
    Private numero2 As Integer
    Private numero3 As Integer
    Private blanco As Integer
    Private separa As Boolean
    Private vale As Boolean
    Private grupo As String
    Private texto As String

    Private Centenas(9) As String
    Private Decenas(9) As String
    Private Unidades(9) As String
    Private Especiales(5) As String
    Private Terminaciones(3) As String

    '   conversor de cifras a letras
#Region "Subrutina que genera el texto de la cifra"
    ''' <summary>
    ''' Reads mmonto_num and mlargo_ini, builds the words in the shared texto field through Centena,
    ''' Decena and Unidad, and leaves the result split across mtexto_ini and mtexto_ter.
    ''' </summary>
    Public Sub Genera_texto()
        'Rutina principal que genera la representacion en texto de el numero que se entrega en mmonto_num
        'guarda el resultado en mtexto_ini si numeros cortos o bien los traspasa a mtexto_ini y mtexto_ter
        Llena_arreglos()
        texto = ""
        'limita el largo del texto de salida (si los datos entregados son incorrectos o no han sido entregados)
        If mlargo_ini = 0 Then
            mlargo_ini = 50
        End If
        ' Pads to twelve integer digits plus two decimals, so 1234 gives "000000001234.00". The
        ' group loop reads only the first twelve characters, so the fraction never appears in the
        ' words.
        monto_car = Format(mmonto_num, "000000000000.00")
        ' The 12 integer digits of monto_car are read as four groups of three, highest first.
        ' Group 1 is thousands of millions, group 2 millions, group 3 thousands and group 4
        ' units, which is why Terminaciones(1) and Terminaciones(3) are both MIL. Example:
        ' 5000000000 gives "CINCO MIL MILLONES".
        For contador = 1 To 4
            'separa el monto en 4 grupos y los trabaja
            grupo = Mid(monto_car, contador * 3 - 2, 3)
            ' Reset for each group. separa goes False only inside the DIECI and VEINTI cases,
            ' where the unit must join without a space.
            vale = False
            separa = True
            If grupo <> "000" Then
                'traspasa el grupo a variable numerica y lo trabaja
                vale = True
                numero1 = CInt(Mid(grupo, 1, 1))
                numero2 = CInt(Mid(grupo, 2, 1))
                numero3 = CInt(Mid(grupo, 3, 1))
                Centena()
                Decena()
            End If
            'procesa la terminacion del grupo
            If contador <> 4 Then
                ' MILLON must follow a non-zero thousands-of-millions group even when the millions
                ' group itself is 000, so the second test adds it in that case.
                If vale = True Or (contador = 2 And Left(monto_car, 6) <> "000000") Then
                    texto = texto & " " & Terminaciones(contador)
                End If
            End If
            'situaciones excepcionales
            If contador = 2 And Left(monto_car, 6) > "000001" Then
                texto = texto & "ES"
            End If
        Next
        If mmonto_num = 0 Then
            texto = "CERO"
        End If
        'pasa el numero obtenido a mtexto_ini, si es menor que el largo sugerido
        'lo copia en mtexto_ini, si es muy largo entonces lo copia hasta el ultimo espacio del largo sugerido en mtexto_ini
        'y el resto lo copia en mtexto_ter, que representaria la segunda linea del representación
        texto = Trim(texto)
        ' blanco ends at the last space within the first mlargo_ini characters. mtexto_ini keeps
        ' the text up to and including that space, and mtexto_ter keeps the rest.
        If Len(texto) > mlargo_ini Then
            For contador = 1 To mlargo_ini
                If Mid(texto, contador, 1) = " " Then
                    blanco = contador
                End If
            Next
            mtexto_ini = Left(texto, blanco)
            mtexto_ter = Right(texto, Len(texto) - blanco)
        Else
            mtexto_ini = texto
            mtexto_ter = ""
        End If
    End Sub
#End Region

#Region "Subrutina que genera el texto de las centenas"
    Private Sub Centena()
        'genera y guarda el texto de los digitos de las centenas
        If numero1 <> 0 Then
            'centenas
            texto = texto & " " & Centenas(numero1)
            ' Centenas holds stems that are completed here: 100 gives "CIEN", 150 gives "CIENTO
            ' CINCUENTA", 500 gives "QUINIENTOS" and 700 gives "SETECIENTOS".
            If numero1 <> 1 Then
                texto = texto & "IENTOS"
            Else
                ' For a hundreds digit of 1, numero1 is reused to hold the group's last two
                ' digits, so "TO" is added only when the group is not exactly 100.
                numero1 = CInt(Mid(grupo, 2, 2))
                If numero1 <> 0 Then
                    texto = texto & "TO"
                End If
            End If
        End If
    End Sub
#End Region

#Region "Subrutina que genera el texto de las decenas"
    Private Sub Decena()
        'genera y guarda el texto de los digitos de las decenas y la unidades
        If numero2 <> 0 Then
            'decenas
            If numero2 = 1 And numero3 <> 0 Then
                ' 11 to 15 come from Especiales. 16 to 19 are built as DIECI plus the unit with
                ' no space, for example "DIECISEIS".
                If numero3 < 6 Then
                    'ONCE - QUINCE
                    texto = texto & " " & Especiales(numero3)
                Else
                    'DIECI...
                    texto = texto & " DIECI"
                    ' With separa False, Unidad joins the unit word straight onto DIECI.
                    separa = False
                    Unidad()
                End If
            Else
                ' 21 to 29 are written as one word, for example "VEINTIUN". 10 and 20 on their
                ' own fall through to Decenas as "DIEZ" and "VEINTE".
                If numero2 = 2 And numero3 <> 0 Then
                    'VEINTI...
                    texto = texto & " VEINTI"
                    separa = False
                    Unidad()
                Else
                    texto = texto & " " & Decenas(numero2)
                    ' From 30 upward Decenas holds a stem that needs NTA: "TREI" becomes
                    ' "TREINTA" and "SETE" becomes "SETENTA".
                    If numero2 > 2 Then
                        'TREINTA/SESENTA...
                        texto = texto & "NTA"
                    End If
                    ' Only tens from 30 up reach here with a non-zero unit, because units after 1
                    ' and 2 were handled above; "Y" joins the tens word and the unit, as in
                    ' "TREINTA Y CUATRO".
                    If numero3 <> 0 Then
                        texto = texto & " Y"
                    End If
                    Unidad()
                End If
            End If
        Else
            ' With a tens digit of 0 the unit follows directly: 105 gives "CIENTO CINCO".
            Unidad()
        End If

    End Sub
#End Region

#Region "Subrutina que genera el texto de las unidades"
    ''' <summary>
    ''' A unit of 1 is always written "UN", so 201 gives "DOSCIENTOS UN" and 1000 gives "UN MIL".
    ''' </summary>
    Private Sub Unidad()

        'genera y guarda el texto de los digitos de las unidades
        If numero3 <> 0 Then
            If separa = True Then
                texto = texto & " "
            End If
            texto = texto & Unidades(numero3)
        End If

    End Sub
#End Region

#Region "Rutina que carga los arreglos"
    ''' <summary>
    ''' Index 0 of each table is never filled, because every caller skips a zero digit before
    ''' indexing.
    ''' </summary>
    Private Sub Llena_arreglos()

        'las centenas
        Centenas(1) = "CIEN"
        Centenas(2) = "DOSC"
        Centenas(3) = "TRESC"
        Centenas(4) = "CUATROC"
        Centenas(5) = "QUIN"
        Centenas(6) = "SEISC"
        Centenas(7) = "SETEC"
        Centenas(8) = "OCHOC"
        Centenas(9) = "NOVEC"

        'las decenas
        Decenas(1) = "DIEZ"
        Decenas(2) = "VEINTE"
        Decenas(3) = "TREI"
        Decenas(4) = "CUARE"
        Decenas(5) = "CINCUE"
        Decenas(6) = "SESE"
        Decenas(7) = "SETE"
        Decenas(8) = "OCHE"
        Decenas(9) = "NOVE"

        'las unidades
        Unidades(1) = "UN"
        Unidades(2) = "DOS"
        Unidades(3) = "TRES"
        Unidades(4) = "CUATRO"
        Unidades(5) = "CINCO"
        Unidades(6) = "SEIS"
        Unidades(7) = "SIETE"
        Unidades(8) = "OCHO"
        Unidades(9) = "NUEVE"


        'los especiales
        Especiales(1) = "ONCE"
        Especiales(2) = "DOCE"
        Especiales(3) = "TRECE"
        Especiales(4) = "CATORCE"
        Especiales(5) = "QUINCE"

        'los generadores del texto de terminación
        Terminaciones(1) = "MIL"
        Terminaciones(2) = "MILLON"
        Terminaciones(3) = "MIL"

    End Sub
#End Region

#Region "Propiedad del largo de la primera linea de texto"
    ''' <summary>
    ''' Propiedad largo_ini contiene el largo requerido por la primera linea de la representación en texto
    ''' Es el monto que va en mtexto_ini
    ''' Por defecto es 50
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>algoritmo</remarks>
    ''' <history>algoritmo 11/01/05</history>

    Property largo_ini() As Integer
        Get
            Return mlargo_ini
        End Get

        Set(ByVal Value As Integer)
            ' Values below 30 are raised to 30, so the first line always gets at least 30
            ' characters before Genera_texto looks for a break.
            If Value < 30 Then
                mlargo_ini = 30
            Else
                mlargo_ini = Value
            End If
        End Set
    End Property
#End Region

#Region "Propiedad que guarda el valor de la primera linea de texto"
    ''' <summary>
    ''' Propiedad texto_ini guarda el primer texto generado automaticamente la primera linea de representación en letras
    ''' de la cifra entregada
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks>Algoritmo</remarks>
    ''' <history>Algoritmo 11/01/05</history>

    Property texto_ini() As String
        Get
            Return mtexto_ini
        End Get

        Set(ByVal Value As String)
            mtexto_ini = Value
        End Set
    End Property

#End Region

#Region "Propiedad que guarda el valor de la segunda linea de texto"
    ''' <summary>
    ''' Propiedad texto_ter guarda la segunda linea de la representación en letras de la cifra entregada</summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks>Algoritmo</remarks>
    ''' <history>Algoritmo 11/01/05</history>

    Property texto_ter() As String
        Get
            Return mtexto_ter
        End Get

        Set(ByVal Value As String)
            mtexto_ter = Value
        End Set
    End Property

#End Region

#Region "Propiedad del monto a convertir a palabras"
    ''' <summary>
    ''' Propiedad numerica de monto a convertir
    ''' </summary>
    ''' <value>Double</value>
    ''' <returns>Double</returns>
    ''' <remarks></remarks>
    ''' <history>Algoritmo 11/01/05</history>

    Property monto_num() As Double
        Get
            Return mmonto_num
        End Get

        Set(ByVal Value As Double)
            ' Out-of-range values become 0, which Genera_texto writes as "CERO"; the upper bound
            ' keeps the number within the twelve integer digits that Genera_texto reads.
            If Value < 0 Or Value > 999999999999D Then
                mmonto_num = 0
            Else
                mmonto_num = Value
            End If
        End Set
    End Property

#End Region
#End Region
    ''' <summary>
    ''' Chooses a formatter by the text of Value2: COMPROBANTE and MONTO go to FormatearMontoMoneda,
    ''' MONTOTRX uses FormatNumber with the culture's default decimals, and RUT goes to
    ''' FormatearRut; any other type returns value1 unchanged.
    ''' </summary>
    Public Function FormatearItem(ByVal value1 As Object, ByVal Value2 As Object)
        Dim Monto As String = value1.ToString
        Select Case CStr(Value2)
            Case "COMPROBANTE"
                ' Value2 is passed on as the Tipo, so FormatearMontoMoneda takes its COMPROBANTE
                ' branch.
                Return FormatearMontoMoneda(Monto, Value2)
            Case "MONTOTRX"
                Return (FormatNumber(Val(value1), -1))
            Case "MONTO"
                Return FormatearMontoMoneda(Monto)
            Case "RUT"
                Return (FormatearRut(Monto))
            Case Else
                Return (value1)
        End Select
    End Function
End Class
