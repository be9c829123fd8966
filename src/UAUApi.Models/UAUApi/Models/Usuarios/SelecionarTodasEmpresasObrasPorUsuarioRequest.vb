' Request model holding usuario, Obra, Empresa and UF strings; unlike the paginated request, it
' has no Page or PageSize members.
Namespace UAUApi.Models.Usuarios
    Public Class SelecionarTodasEmpresasObrasPorUsuarioRequest
        Public Property usuario As String
        Public Property Obra As String
        Public Property Empresa As String
        Public Property UF As String
    End Class
End Namespace
