''' <summary>
''' Three framework targets numbered 0 to 2, with Versao35 first.
''' </summary>
Public Enum FrameworkVersao
    Versao35 = 0
    Versao4c = 1
    Versao4Full = 2
End Enum
