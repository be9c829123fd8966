''' <summary>
''' Implicit values, with Tudo at 2 after Contrato and Parcelas. None and RenegotiateContract are
''' checked as Contrato, IncluirOuAtualizarParcelasContaTributo as Tudo (GerVenda.VendaHistPendente).
''' </summary>
Public Enum EnTipoValidacao
    Contrato
    Parcelas
    Tudo
    None
    RenegotiateContract
    IncluirOuAtualizarParcelasContaTributo
    Manutencao = Tudo
End Enum
