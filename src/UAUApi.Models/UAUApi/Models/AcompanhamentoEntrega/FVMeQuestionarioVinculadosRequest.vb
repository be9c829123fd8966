' Carries four string codes, so even cod_empresa is text here, not an integer.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class FVMeQuestionarioVinculadosRequest
    Public Property cod_empresa As String
    Public Property cod_obra As String
    Public Property cod_insumo As String
    Public Property num_processo As String
End Class
End Namespace
