''' <summary>
''' The supplier's answer to a purchase order (tipoResposta of GerCotacao.AtualizarOrdemDeCompra),
''' stored in StatusConfForn_Ocp: the API takes 1 as accepted.
''' </summary>
Public Enum TRConfirmacaoFornecedor As Byte
    Aceita = 1
End Enum
