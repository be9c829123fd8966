' Holds three numeric values: empresa as an Int16, and prod and num_per_udt as Int32.
Namespace UAUApi.Models.Proposta
Public Class ConsultarTipoContratoUnidadeRequest
    Public Property empresa As Int16
    Public Property prod As Int32
    Public Property num_per_udt As Int32
End Class
End Namespace
