''' <summary>
''' Reads a service's answer with Libreria.RevisaErrores and reports a cod_error on the page's
''' error control. Returns 0 when the DataSet holds no cod_error, else the cod_error as a number.
''' </summary>
Public Class Errores
    Public Function RevisarErrores(ByVal Ds As DataSet, ByRef idMsgError As Com_MsgError, ByVal Response As System.Web.HttpResponse, ByVal Aplicacion As String, ByVal Servicio As String, ByVal TerminarRespuesta As Boolean) As Integer
        Dim GlsError, SrcError, WsError, MetError, NumError As String
        ' A new Libreria each time: Libreria holds an Errores itself, so it can't be a field here.
        Dim CodError As Integer = CInt(New Libreria().RevisaErrores(Ds, GlsError, SrcError, WsError, MetError, NumError))
        If CodError <> 0 Then
            idMsgError.Text = Aplicacion & " - " & Servicio & ": " & GlsError
            idMsgError.Visible = True
            If TerminarRespuesta Then Response.End()
        End If
        Return CodError
    End Function
End Class
