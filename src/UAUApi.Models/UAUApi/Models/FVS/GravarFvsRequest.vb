' Wraps a RegistroControleServico with the AcaoRegistro to apply to it and the logged-in user.
Imports DTOs.QAO

Namespace UAUApi.Models.Fvs
    Public Class GravarFvsRequest
        Public Property acao_registro As AcaoRegistro
        Public Property regcontserv_info As RegistroControleServico
        Public Property usuario_logado As String
    End Class

End Namespace
