' Maps numeric return codes to named outcomes, with values set explicitly and left with gaps: no
' member exists for 3 or for 15 through 90.
Namespace NFSe.Modelos.XTROnline.Models
Public Enum XTROnlineCodigoRetorno
    SucessoSalvar = 0
    TokenInvalido = 1
    MetodoInvalido = 2
    RPSNaoEncontrado = 4
    PeriodoFechado = 5
    RPSInvalido = 6
    CodigoISSQNInvalido = 7
    CPFCNPJInvalido = 8
    DadosInconsistentes = 9
    SucessoCancelar = 10
    JaCancelada = 11
    NaoPossiveCancelar = 12
    NotaNaoEncontrada = 13
    RPSNaoEncontradoConsulta = 14
    UseridVazio = 91
    TokenVazio = 92

End Enum
End Namespace
