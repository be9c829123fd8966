''' <summary>
''' Yes/no flag columns stored as 0 and 1, such as EnviaFAPeSocial_Est of Estabelecimento.
''' </summary>
Public Enum EnumSimNao
    Sim = 1
End Enum
