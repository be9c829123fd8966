''' <summary>
''' ControleComissao.Status_ctrc: 1 released (set with DataLiberacao_ctrc), 2 paid, 3 cancelled
''' (left out of the totals), 4 written off.
''' </summary>
Public Enum StatusControleComissao As Byte
    Liberada = 1
    Paga = 2
    Cancelado = 3
    Baixada = 4
End Enum
