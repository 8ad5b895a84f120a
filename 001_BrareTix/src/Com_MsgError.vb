''' <summary>
''' The page's error-message control that Errores.RevisarErrores writes into.
''' </summary>
Public Class Com_MsgError
    Inherits System.Web.UI.WebControls.Label
End Class
