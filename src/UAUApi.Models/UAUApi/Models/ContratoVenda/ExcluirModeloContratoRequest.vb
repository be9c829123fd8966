' Request that carries only id_modelo, an Integer that reads as zero when it is never set.
Namespace UAUApi.Models.ContratoVenda

    Public Class ExcluirModeloContratoRequest
        Property id_modelo As Integer
    End Class

End Namespace
