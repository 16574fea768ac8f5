' Loads every size id and symbol from the formulados_tamanos table into an in-memory list when a
' Tamaños is constructed, then answers symbol lookups by id from that list. The module's shared
' Tamaño instance does this load once. SimboloTamaño stores the id it seeks in a field, and the
' FindAll predicate reads that field, so lookups share state between the two methods.
Imports Conexiones


Public Module Base
    ''' <summary>
    ''' Constructing this runs the database query, so the first use of the module touches the
    ''' database.
    ''' </summary>
    Public Tamaño As New Tamaños
End Module

Public Class Tamaños
    Private Class TamañosExistentes

        Private _Id As Long
        Private _Simbolo As String

        Property Id() As Long
            Get
                Return _Id
            End Get
            Set(ByVal value As Long)
                _Id = value
            End Set
        End Property

        Property Simbolo() As String
            Get
                Return _Simbolo
            End Get
            Set(ByVal value As String)
                _Simbolo = value
            End Set
        End Property

        Public Sub New(ByVal New_id As Long, ByVal new_Simbolo As String)
            Id = New_id
            Simbolo = new_Simbolo
        End Sub
    End Class
    Private TamañosQueExisten As New List(Of TamañosExistentes)
    Private IdTamañoABuscar As Integer

    Public Sub New()
        CargarTamaños()
    End Sub
 
    Private Sub CargarTamaños()
        Try
            Dim sql As String = "Select id,simbolo from formulados_tamanos"
            Dim ds As DataSet = (New Conexiones.cls_conexion).Ds(sql, "tamaño")
            For Each row As DataRow In ds.Tables("tamaño").Rows
                Dim Xsimbolo As String = ""
                ' A null symbol is stored as an empty string, so the list never holds Nothing.
                If row.Item("simbolo") Is DBNull.Value Then
                    Xsimbolo = ""
                Else
                    Xsimbolo = CStr(row.Item("simbolo"))
                End If

                ' A null id makes CLng throw, and the Catch rethrows it, which ends the load.
                TamañosQueExisten.Add(New TamañosExistentes(CLng(row.Item("id")), Xsimbolo))
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function SimboloTamaño(ByVal TamañoABuscar As Integer) As String
        IdTamañoABuscar = TamañoABuscar
        Dim TamañosEncontrados As List(Of TamañosExistentes) = TamañosQueExisten.FindAll(AddressOf FindID_Simbolo)

        ' An unknown id returns "0" rather than Nothing. When ids repeat, the row loaded first
        ' wins.
        If TamañosEncontrados.Count = 0 Then
            Return "0"
        Else
            Return TamañosEncontrados(0).Simbolo
        End If
    End Function

    Private Function FindID_Simbolo(ByVal fc As TamañosExistentes) As Boolean 'Signals when a match is found.

        If fc.Id = IdTamañoABuscar Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
