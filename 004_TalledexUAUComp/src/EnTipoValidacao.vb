''' <summary>
''' Implicit values, with Tudo at 2 after Contrato and Parcelas.
''' </summary>
Public Enum EnTipoValidacao
    Contrato
    Parcelas
    Tudo
End Enum
