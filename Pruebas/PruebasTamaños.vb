Public Class PruebasTamaños
    'Guarda los tamaños antes de que la prueba cargue Base.Tamaño.
    Public Sub New()
        Using conexion As New MySqlConnection(ConfigurationManager.ConnectionStrings("Conexiones").ConnectionString)
            conexion.Open()
            Dim orden As New MySqlCommand("DELETE FROM formulados_tamanos WHERE id IN (@a, @b, @c); INSERT INTO formulados_tamanos VALUES (@a, @s), (@b, NULL)", conexion)
            orden.Parameters.AddWithValue("@a", 901)
            orden.Parameters.AddWithValue("@b", 902)
            orden.Parameters.AddWithValue("@c", 903)
            orden.Parameters.AddWithValue("@s", "XL")
            orden.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub SimboloTamañoDaElGuardadoVacioONoExiste()
        Assert.Equal("XL", Base.Tamaño.SimboloTamaño(901))
        Assert.Equal("", Base.Tamaño.SimboloTamaño(902))
        Assert.Equal("0", Base.Tamaño.SimboloTamaño(903))
    End Sub
End Class
