''' <summary>
''' Search periods from month to year, numbered 1 to 4; no member takes 0.
''' </summary>
Friend Enum BuscarPeriodo
    Mes = 1
    TresMeses = 2
    SeisMeses = 3
    Ano = 4
End Enum
