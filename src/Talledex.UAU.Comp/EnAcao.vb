''' <summary>
''' No member takes 2: Desaprovacao is 0, Aprovacao is 1 and Reprovacao is 3.
''' </summary>
Public Enum EnAcao
    Desaprovacao = 0
    Aprovacao = 1
    Reprovacao = 3
End Enum
