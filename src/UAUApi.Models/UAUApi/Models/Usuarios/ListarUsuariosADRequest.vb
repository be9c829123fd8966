' Request model holding a NomeUsuarioLogado string, a searchText string, and Integer Page and
' pageSize values that are both 0 unless set.
Namespace UAUApi.Models.Usuarios

    Public Class ListarUsuariosADRequest

        Public Property NomeUsuarioLogado As String

        Public Property searchText As String

        Public Property Page As Integer

        Public Property pageSize As Integer

    End Class
End Namespace
