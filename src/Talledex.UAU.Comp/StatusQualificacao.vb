''' <summary>
''' Qualification statuses numbered from 1: NaoEnviado 1 up to Rejeitado 5.
''' </summary>
Public Enum StatusQualificacao
    NaoEnviado = 1
    Enviado
    Reprovado
    Qualificado
    Rejeitado
End Enum
