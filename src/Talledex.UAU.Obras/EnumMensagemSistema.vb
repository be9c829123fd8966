''' <summary>
''' Message codes read by GerFechamentoMes.RetornarMensagemExcecao: 0 is the stock transfer whose
''' approved SI no longer exists or has no balance.
''' </summary>
Public Enum EnumMensagemSistema
    NenhumRegistroEncontrado = 0
End Enum
