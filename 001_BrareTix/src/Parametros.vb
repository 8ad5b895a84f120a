' Gathers name/value pairs in a list and turns them into XML elements, either as a new document or
' added into a document the caller passes in. Agregar fills the list with Parametro entries, which
' all the plain builders read; AgregarConAtributos fills it with Elemento entries, which only
' GenerarElementoConAtributoXML reads. A list that mixes the two fails the cast inside whichever
' builder loops over it. Between batches, Limpiar empties the list so one instance can build
' several nodes in sequence.
Imports System.Text
Imports System.Xml

Public Class Atributo
    Public Nombre, Valor As String
    Public Sub New(ByVal Nombre As String, ByVal Valor As String)
        Me.Nombre = Nombre
        Me.Valor = Valor
    End Sub
End Class

Public Class Parametro
    Public Nombre, Valor As String

    Public Sub New(ByVal Nombre As String, ByVal Valor As String)
        Me.Nombre = Nombre
        Me.Valor = Valor
    End Sub
End Class
Public Class Elemento
    Public Nombre, Valor As String
    Public ArregloAtrib As ArrayList

    Public Sub New(ByVal Nombre As String, ByVal Valor As String, ByVal ArregloAtrib As ArrayList)
        Me.Nombre = Nombre
        Me.Valor = Valor
        ' ArrayList.Clone is shallow, so later adds or removes on the caller's list do not reach
        ' this element, but the Atributo objects themselves stay shared.
        Me.ArregloAtrib = CType(ArregloAtrib.Clone(), ArrayList)
    End Sub
End Class
Public Class Parametros
    Public Arreglo As New ArrayList
    ''' <summary>
    ''' This starts at 0 because the list is empty, and only Agregar refreshes it after an add.
    ''' </summary>
    Public NumElementos As Integer = Arreglo.Count

    Public Sub Agregar(ByVal Nombre As String, ByVal Valor As String)
        Arreglo.Add(New Parametro(Nombre, Valor))
        NumElementos = Arreglo.Count
    End Sub
    Public Sub AgregarConAtributos(ByVal Nombre As String, ByVal Valor As String, ByVal ArregloAtrib As ArrayList)
        Arreglo.Add(New Elemento(Nombre, Valor, ArregloAtrib))
    End Sub

    ''' <summary>
    ''' Each pair becomes a child element of a new root, in the order it was added. CreateElement
    ''' throws if a Nombre is not a valid XML name.
    ''' </summary>
    Public Function GeneraXML(ByVal root As String) As XmlDocument
        Dim DocumentoXML As XmlDocument = New XmlDocument
        Dim par As Parametro
        Dim nodo As XmlElement
        DocumentoXML.AppendChild(DocumentoXML.CreateElement(root))

        For Each par In Arreglo
            nodo = DocumentoXML.CreateElement(par.Nombre)
            nodo.InnerText = par.Valor
            DocumentoXML.DocumentElement.AppendChild(nodo)
        Next
        GeneraXML = DocumentoXML
        DocumentoXML = Nothing
        nodo = Nothing
    End Function

    Public Function GeneraDocXML(ByVal root As String) As String

        Dim DocumentoXML As XmlDocument = New XmlDocument
        Dim par As Parametro
        Dim nodo As XmlElement
        DocumentoXML.AppendChild(DocumentoXML.CreateElement(root))

        For Each par In Arreglo
            nodo = DocumentoXML.CreateElement(par.Nombre)
            nodo.InnerText = par.Valor
            DocumentoXML.DocumentElement.AppendChild(nodo)
        Next

        ' The document has no declaration node, so InnerXml carries none and one is written by
        ' hand. The encoding is only a label in the returned .NET string.
        Dim strXML As String = "<?xml version='1.0' encoding='iso-8859-1'?>"
        strXML &= DocumentoXML.InnerXml
        DocumentoXML = Nothing
        nodo = Nothing

        Return strXML


    End Function
    Public Sub InicializarXML(ByRef objXML As XmlDocument, ByVal NombreRaiz As String)
        ' An XmlDocument holds one root element, so calling this twice on the same document
        ' throws.
        objXML.AppendChild(objXML.CreateElement(NombreRaiz))
    End Sub
    ''' <summary>
    ''' This needs InicializarXML to have run first, since DocumentElement must exist. Each call
    ''' adds a new sibling under the root holding the current pairs.
    ''' </summary>
    Public Sub GenerarNodoXML(ByRef objXML As XmlDocument, ByVal NombreNodo As String)
        Dim nodoPadre As XmlNode = objXML.CreateNode(Xml.XmlNodeType.Element, NombreNodo, "")
        objXML.DocumentElement.AppendChild(nodoPadre)

        Dim par As Parametro
        Dim nodoHijo As XmlElement
        For Each par In Arreglo
            nodoHijo = objXML.CreateElement(par.Nombre)
            nodoHijo.InnerText = par.Valor
            nodoPadre.AppendChild(nodoHijo)
        Next
        nodoHijo = Nothing

    End Sub
    Public Sub GenerarElementoXML(ByRef objXML As XmlDocument, ByVal NombreNodo As String)
        ' This takes the first match for the name anywhere in the document. With no match objNodo
        ' is Nothing, and the first AppendChild throws.
        Dim objNodo As XmlNode = objXML.DocumentElement.SelectSingleNode("//" & NombreNodo)

        Dim par As Parametro
        Dim nodoHijo As XmlElement
        For Each par In Arreglo
            nodoHijo = objXML.CreateElement(par.Nombre)
            nodoHijo.InnerText = par.Valor
            objNodo.AppendChild(nodoHijo)
        Next
        nodoHijo = Nothing

    End Sub
    Public Sub GenerarElementoConAtributoXML(ByRef objXML As XmlDocument, ByVal NombreNodo As String)
        Dim objNodo As XmlNode = objXML.DocumentElement.SelectSingleNode("//" & NombreNodo)

        Dim par As Elemento
        Dim nodoHijo As XmlElement
        For Each par In Arreglo
            nodoHijo = objXML.CreateElement(par.Nombre)
            nodoHijo.InnerText = par.Valor

            Dim Atrib As Atributo
            Dim Attribute As XmlAttribute
            For Each Atrib In par.ArregloAtrib
                Attribute = objXML.CreateAttribute(Atrib.Nombre)
                Attribute.Value = Atrib.Valor
                nodoHijo.SetAttributeNode(Attribute)
            Next

            objNodo.AppendChild(nodoHijo)
        Next
        nodoHijo = Nothing

    End Sub

    Public Sub AgregaArbolXML(ByRef XmlDatos As XmlDocument, ByVal FiltroPadre As String, ByVal XMLHijo As XmlDocument, ByVal FiltroHijo As String)
        Dim objNodo As XmlNode = XmlDatos.DocumentElement.SelectSingleNode("//" & FiltroPadre)
        Dim objNodoHijo As XmlNode = XMLHijo.DocumentElement.SelectSingleNode("//" & FiltroHijo)
        Dim objNodoInsertar As XmlElement = XmlDatos.CreateElement(FiltroHijo)
        ' Copying InnerXml brings the children and text but not the source node's own attributes.
        objNodoInsertar.InnerXml = objNodoHijo.InnerXml
        objNodo.AppendChild(objNodoInsertar)
    End Sub

    Public Sub GeneraArbolXML(ByRef objXML As XmlDocument, ByVal strXml As String)
        objXML.LoadXml(strXml)
    End Sub
    Public Function ConstruirXML(ByVal objXML As XmlDocument, Optional ByVal conHeader As String = "") As String
        Dim strXML As String
        ' The declaration is added only when conHeader is empty. Any other value, such as "N",
        ' returns the bare InnerXml.
        If conHeader = "" Then
            strXML = "<?xml version=""1.0"" encoding=""iso-8859-1""?>"
        End If
        ' When no header was set, strXML is still Nothing, and VB's &= treats it as an empty
        ' string.
        strXML &= objXML.InnerXml
        Return strXML
    End Function


    Public Sub Limpiar()
        Arreglo.Clear()
    End Sub
End Class
