' Enumerador com as opções de modalidade de venda a ser cadastrada
Public Enum EnumTipoModVend
    ''' <summary>
    ''' Implicit values 0 to 2. Venda, as 0, is the default.
    ''' </summary>
    Venda
    Renegociacao
    Ambos
End Enum
