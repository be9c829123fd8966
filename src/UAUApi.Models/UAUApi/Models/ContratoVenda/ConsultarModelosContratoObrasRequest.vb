' Request that carries only an Integer modelo, which stays zero until it is set.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarModelosContratoObrasRequest

        Property modelo As Integer

    End Class

End Namespace
