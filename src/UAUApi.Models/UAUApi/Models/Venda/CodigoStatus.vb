' Carries a single integer status code as a public field.
Namespace UAUApi.Models.Venda

    Public Class CodigoStatus
        Public codigo As Integer
    End Class

End Namespace
