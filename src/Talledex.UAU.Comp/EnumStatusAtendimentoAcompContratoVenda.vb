''' <summary>
''' Aprovado_acv of a sale contract's follow-up, which the follow-up's request sends as its Status: 1 (approved),
''' the follow-up whose measured quantities become the contract's measurement.
''' </summary>
Public Enum EnumStatusAtendimentoAcompContratoVenda
    EmAndamento = 1
End Enum
