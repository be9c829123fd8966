' Groups supplier simulation rows, an attachment count and approval records, and both lists stay
' Nothing until assigned.
Namespace IntegracaoMobileAPI.Cotacao.DTOs
Public Class RetornaDetalhesCotacao
    Public Property fornecedores As List(Of FornecedorSimulacaoDTO2)
    Public Property qntAnexos As Integer
    Public Property aprovacoes As List(Of ConfirmacaoSimulacaoDTO)
End Class
End Namespace
