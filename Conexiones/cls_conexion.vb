'Conexión a MariaDB; la cadena de conexión "Conexiones" está en el archivo de configuración de la aplicación.
Public Class cls_conexion
    Public Function Ds(ByVal sql As String, ByVal tabla As String) As DataSet
        Dim resultado As New DataSet
        Using conexion As New MySqlConnection(ConfigurationManager.ConnectionStrings("Conexiones").ConnectionString)
            Dim adaptador As New MySqlDataAdapter(sql, conexion)
            adaptador.Fill(resultado, tabla)
        End Using
        Return resultado
    End Function
End Class
