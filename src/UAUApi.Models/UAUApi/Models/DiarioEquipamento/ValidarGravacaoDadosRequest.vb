' Has the same shape as GravarDadosRequest plus the inclusao flag, which reads as False when
' omitted.
Namespace UAUApi.Models.DiarioEquipamento
Public Class ValidarGravacaoDadosRequest
    Public Property info_dados() As DiarioEquipamento
    Public Property usuario_logado() As String
    Public Property mensagem_retorno() As String
    Public Property inclusao() As Boolean
End Class
End Namespace
