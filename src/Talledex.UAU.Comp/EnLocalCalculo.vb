''' <summary>
''' Where a calculation runs: FolhaMensal 0, Ferias 1, Rescisao 2.
''' </summary>
Public Enum EnLocalCalculo
    FolhaMensal = 0
    Ferias = 1
    Rescisao = 2
End Enum
