'Escribe el símbolo de cada tamaño cuyo id se da en la línea de órdenes.
Module Programa
    Sub Main(ByVal ids As String())
        For Each id As String In ids
            Console.WriteLine("{0}: ""{1}""", id, Base.Tamaño.SimboloTamaño(CInt(id)))
        Next
    End Sub
End Module
