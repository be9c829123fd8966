''' <summary>
''' Three plain values numbered 0 to 2 in declaration order; unlike TipoAcaoNoficada, they carry no
''' EnumMember attributes.
''' </summary>
Public Enum TipoAcoes
    RegistrarDll
    CopiarModulo
    CopiarDLl
End Enum
