' Carries three strings, nome_tela, identificador_questionario and insvinculo_registro, with no
' typed values.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class VerificarVinculoQuestionarioComMaterialRequest
    Public Property nome_tela As String
    Public Property identificador_questionario As String
    Public Property insvinculo_registro As String
End Class
End Namespace
