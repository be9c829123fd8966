' Same record and user pair as GravarFvsRequest, but with no action value.
Imports DTOs.QAO
Namespace UAUApi.Models.Fvs
    Public Class ValidarAporvarFvsRequest
        Public Property regcontserv_info As RegistroControleServico
        Public Property usuario_logado As String
    End Class
End Namespace
