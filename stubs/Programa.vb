' Stand-in host: starts the three stand-ins for the servers that the program talks to (the agency's
' SQL Server, the dbintermedia web service and the code-table web service) on this machine.
' Usage: mono Stubs.exe DATA_FOLDER   (agencia.xml, intermedia.xml and codigos.xml; each change is
' written back to them).
Public Module Programa

    Public Const PuertoBase As Integer = 1433
    Public Const UrlIntermedia As String = "http://localhost:49434/Service.asmx"
    Public Const UrlCodigos As String = "http://localhost:49435/GartebexCodigos.asmx"

    Private ReadOnly Activos As New List(Of Object)

    Public Sub Main(ByVal args() As String)
        Dim carpeta As String = If(args.Length > 0, args(0), "data")
        Iniciar(carpeta, PuertoBase, UrlIntermedia, UrlCodigos)
        Console.WriteLine("Stand-ins listening: TDS on 127.0.0.1," & PuertoBase & ", " & UrlIntermedia & ", " & UrlCodigos & "; data in " & Path.GetFullPath(carpeta))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts each stand-in whose port or URL is given (0 or "" leaves it out).
    ''' </summary>
    Public Sub Iniciar(ByVal Carpeta As String, ByVal PuertoTds As Integer, ByVal UrlServicio As String, ByVal UrlTablas As String)
        If PuertoTds <> 0 Then Activos.Add(New BaseAgencia(Path.Combine(Carpeta, "agencia.xml"), PuertoTds))
        If UrlServicio <> "" Then Activos.Add(New ServicioIntermedia(Path.Combine(Carpeta, "intermedia.xml"), UrlServicio))
        If UrlTablas <> "" Then Activos.Add(New ServicioCodigos(Path.Combine(Carpeta, "codigos.xml"), UrlTablas))
    End Sub

End Module

''' <summary>
''' A stand-in's tables: the schema is set here, the rows come from its data file, and Guardar
''' writes them back after each change.
''' </summary>
Public Class Tablas
    Public ReadOnly Datos As New DataSet("datos")
    Private ReadOnly Archivo As String

    ''' <param name="Esquema">One entry a table: its name, then its columns, space separated.</param>
    Public Sub New(ByVal Archivo As String, ByVal ParamArray Esquema() As String)
        Me.Archivo = Archivo
        For Each tabla As String In Esquema
            Dim nombres() As String = tabla.Split(" "c)
            Dim t As DataTable = Datos.Tables.Add(nombres(0))
            For Each columna As String In nombres.Skip(1)
                t.Columns.Add(columna)
            Next
        Next
        Datos.ReadXml(Archivo, XmlReadMode.IgnoreSchema)
    End Sub

    Default Public ReadOnly Property Tabla(ByVal Nombre As String) As DataTable
        Get
            Return Datos.Tables(Nombre)
        End Get
    End Property

    Public Sub Guardar()
        Datos.WriteXml(Archivo)
    End Sub

    Public Shared Function Texto(ByVal Fila As DataRow, ByVal Columna As String) As String
        Return If(IsDBNull(Fila(Columna)), "", CStr(Fila(Columna)))
    End Function

    ''' <summary>
    ''' The rows of Nombre whose Columna holds Valor.
    ''' </summary>
    Public Function Filas(ByVal Nombre As String, ByVal Columna As String, ByVal Valor As String) As List(Of DataRow)
        Return Tabla(Nombre).Rows.Cast(Of DataRow)().Where(Function(f) Texto(f, Columna) = Valor).ToList()
    End Function

    ''' <summary>
    ''' A result table of one row: the given columns with the given values.
    ''' </summary>
    Public Shared Function UnaFila(ByVal Nombre As String, ByVal Columnas As String, ByVal ParamArray Valores() As Object) As DataTable
        Dim resultado As New DataTable(Nombre)
        For Each columna As String In Columnas.Split(" "c)
            resultado.Columns.Add(columna)
        Next
        resultado.Rows.Add(Valores)
        Return resultado
    End Function

    ''' <summary>
    ''' A result table with the given columns taken from the given rows.
    ''' </summary>
    Public Shared Function Seleccion(ByVal Nombre As String, ByVal Filas As IEnumerable(Of DataRow), ByVal Columnas As String) As DataTable
        Dim resultado As New DataTable(Nombre)
        Dim nombres() As String = Columnas.Split(" "c)
        For Each columna As String In nombres
            resultado.Columns.Add(columna)
        Next
        For Each fila As DataRow In Filas
            resultado.Rows.Add(nombres.Select(Function(c) CObj(Texto(fila, c))).ToArray())
        Next
        Return resultado
    End Function
End Class
