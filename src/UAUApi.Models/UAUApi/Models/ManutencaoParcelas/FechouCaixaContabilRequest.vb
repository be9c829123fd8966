' Pairs a Short company code with a due date held as unparsed text.
Namespace UAUApi.Models.ManutencaoParcelas
Public Class FechouCaixaContabilRequest

    Public Property empresa As Short
    Public Property data_vencimento As String

End Class
End Namespace
