''' <summary>
''' Comment kinds: two headers and a body; body value kinds run 0 to 4, Outros 99.
''' </summary>
Public Enum TiposComentarios
    Cabecario1
    Cabecario2
    Corpo
End Enum
Public Enum TiposComentariosCorpo
    Nao_0__Sim_1
    FGTS
    TipoSalario
    Sim_0__Nao_1
    Ativo_0__Inativo_1
    Outros = 99
End Enum
