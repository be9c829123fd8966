''' <summary>
''' File statuses with explicit values: Enviado 1, Processado 2, Rejeitado 3.
''' </summary>
Public Enum TipoArquivo
    Enviado = 1
    Processado = 2
    Rejeitado = 3
End Enum
