' Maps state names to their two-digit IBGE numeric codes, for example SaoPaulo to 35. The values
' are explicit, so a cast between the code and the enum is direct, and the declared order follows
' no numeric sequence.
Namespace NFe
Public Enum CodigoEstadoIBGE
    Goias = 52
    MinasGerais = 31
    MatoGrosso = 51
    SaoPaulo = 35
    Brasilia = 53
    Amazonas = 13
    Para = 15
    Ceara = 23
    Amapa = 16
    Rodonia = 11
    RioGrandeSul = 43
    RioJaneiro = 33
    EspiritoSanto = 32
    Bahia = 29
    Acre = 12
    Alagoas = 27
    Maranhao = 21
    Parana = 41
    Pernambuco = 26
    RioGrandeNorte = 24
    Ronaima = 14
    SantaCatarina = 42
    Sergipe = 28
    Tocantis = 17
    MatoGrossoSul = 50
    Paraiba = 25
    Piaui = 22
End Enum
End Namespace
