' Request model combining a Usuario string, three string filters and two Integer paging values
' that read as 0 when left unset.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarEmpresasObrasDoUsuarioPaginadaRequest
        Public Property Usuario As String
        Public Property Empresa As String
        Public Property Obra As String
        Public Property Uf As String
        Public Property Page As Integer
        Public Property PageSize As Integer

    End Class
End Namespace
