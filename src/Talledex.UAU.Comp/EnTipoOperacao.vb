''' <summary>
''' Implicit values 0 to 3, so reordering the members changes their numbers.
''' </summary>
Public Enum EnTipoOperacao
    Alteracao
    Baixa
    Inclusao
    EnviarReenviar
End Enum
