''' <summary>
''' The supplier's answer to a purchase order carried in the e-mail links (tipoResposta): the
''' webhook takes 1 as accepted and any other value as refused.
''' </summary>
Public Enum enumAcaoConfirmarRecebimentoOrdemCompra As Byte
    Aceitar = 1
    Recusar = 2
End Enum
