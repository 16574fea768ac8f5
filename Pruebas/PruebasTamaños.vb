''' <summary>
''' Seeds the formulados_tamanos table, then checks size symbol lookups and a load with the table
''' missing. xUnit creates a new instance for each test, so the constructor reseeds the rows before
''' every test runs.
''' </summary>
Public Class PruebasTamaños
    'Guarda los tamaños antes de que la prueba cargue Base.Tamaño.
    Public Sub New()
        Using conexion As New MySqlConnection(ConfigurationManager.ConnectionStrings("Conexiones").ConnectionString)
            conexion.Open()
            ' Deleting all three ids first lets the insert repeat on every run, and it leaves 903
            ' absent on purpose.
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
        ' 903 was deleted and never reinserted, so a missing id is expected to give "0" rather
        ' than an empty string.
        Assert.Equal("0", Base.Tamaño.SimboloTamaño(903))
    End Sub

    <Fact>
    Public Sub CargarTamañosSinTablaFalla()
        Using conexion As New MySqlConnection(ConfigurationManager.ConnectionStrings("Conexiones").ConnectionString)
            conexion.Open()
            Call New MySqlCommand("RENAME TABLE formulados_tamanos TO formulados_tamanos_fuera", conexion).ExecuteNonQuery()
            Try
                Assert.ThrowsAny(Of Exception)(Function() New Tamaños())
            Finally
                ' This runs in Finally so the table gets its name back even when the assertion
                ' fails.
                Call New MySqlCommand("RENAME TABLE formulados_tamanos_fuera TO formulados_tamanos", conexion).ExecuteNonQuery()
            End Try
        End Using
    End Sub
End Class
