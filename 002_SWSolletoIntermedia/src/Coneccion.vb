' Runs a named SQL Server stored procedure with one XML string parameter and returns its result
' sets in a new DataSet, the first table named "Datos". The two functions differ only in the
' parameter's SQL type. Connection, adapter and dataset live in fields, so each call replaces the
' previous ones.
Imports System.Data
Imports System.Data.SqlClient

Public Class Coneccion

    Dim myDataset As DataSet
    Dim myConnection As SqlConnection
    Dim myDataAdapter As SqlDataAdapter

    Public Function executeSPDatos(ByVal spName As String, ByVal StrXMLDatos As String, ByVal Connec As String)

        myConnection = New SqlConnection(Connec)
        myDataAdapter = New SqlDataAdapter(spName, myConnection)
        myDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure

        ' The parameter is declared with a size of 8000.
        myDataAdapter.SelectCommand.Parameters.Add(New SqlParameter("@StrXMLDatos", SqlDbType.VarChar, 8000))
        myDataAdapter.SelectCommand.Parameters("@StrXMLDatos").Value = StrXMLDatos
        ' Allows 120 seconds instead of the default 30.
        myDataAdapter.SelectCommand.CommandTimeout = 120

        myDataset = New DataSet()
        ' Fill opens and closes the connection itself.
        myDataAdapter.Fill(myDataset, "Datos")
        Return myDataset

    End Function

    Public Function executeSPDatosText(ByVal spName As String, ByVal StrXMLDatos As String, ByVal Connec As String)

        myConnection = New SqlConnection(Connec)
        myDataAdapter = New SqlDataAdapter(spName, myConnection)
        myDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure

        ' Text is set with no size, unlike the 8000 VarChar in executeSPDatos.
        myDataAdapter.SelectCommand.Parameters.Add(New SqlParameter("@StrXMLDatos", SqlDbType.Text))
        myDataAdapter.SelectCommand.Parameters("@StrXMLDatos").Value = StrXMLDatos
        myDataAdapter.SelectCommand.CommandTimeout = 120

        myDataset = New DataSet()
        myDataAdapter.Fill(myDataset, "Datos")
        Return myDataset

    End Function
End Class
