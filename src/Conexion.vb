Imports System.Configuration
Imports MySqlConnector
Namespace GestorDocumental
Public Class Conexion
    ' Conexión a la base de datos intranet (cadena "intranet" del App.config).
    Public conexion As MySqlConnection = New MySqlConnection(ConfigurationManager.ConnectionStrings("intranet").ConnectionString)

    Public Function isOpen() As Boolean
        Return conexion.State = ConnectionState.Open
    End Function

    Public Sub abrirConexion()
        If Not isOpen() Then conexion.Open()
    End Sub

    Public Sub cerrarConexion()
        conexion.Close()
    End Sub

    Public Function consulta(ByVal sql As String) As MySqlDataReader
        abrirConexion()
        Dim comando As New MySqlCommand(sql, conexion)
        Return comando.ExecuteReader()
    End Function

    Public Sub manipuladorDatos(ByVal sql As String)
        abrirConexion()
        Dim comando As New MySqlCommand(sql, conexion)
        comando.ExecuteNonQuery()
    End Sub

    ' Id autonumérico del último INSERT hecho en la tabla por esta conexión.
    Public Function ultimo_id(ByVal tabla As String) As Integer
        Dim comando As New MySqlCommand("SELECT LAST_INSERT_ID()", conexion)
        Return CInt(comando.ExecuteScalar())
    End Function
End Class
End Namespace
