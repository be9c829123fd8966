' Groups a Short company code, a String obra value and a due date held as text.
Namespace UAUApi.Models.ManutencaoParcelas
Public Class ValidarDataVencimentoRequest

    Public Property empresa As Short
    Public Property obra As String
    Public Property data_vencimento As String

End Class
End Namespace
