' Three alert kinds with implicit values in declaration order: MostraMensagem 0,
' FinalizacaoOpcional 1, FinalizacaoCompulsoria 2.
Namespace AlertaComTimer
Public Enum TipoDeAlerta
    MostraMensagem
    FinalizacaoOpcional
    FinalizacaoCompulsoria
End Enum
End Namespace
