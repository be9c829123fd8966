''' <summary>
''' Hours-bank entry action, implicitly inserir 0, alterar 1, excluir 2.
''' </summary>
Public Enum enmTipoAcaoLancamentoBancoHoras
    inserir
    alterar
    excluir
End Enum
