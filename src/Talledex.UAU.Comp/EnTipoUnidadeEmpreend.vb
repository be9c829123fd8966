''' <summary>
''' Unit types with implicit values 0 to 3, and Todas last at 3.
''' </summary>
Public Enum EnTipoUnidadeEmpreend
    Empreendimento
    Aluguel
    Estacionamento
    Todas
End Enum
