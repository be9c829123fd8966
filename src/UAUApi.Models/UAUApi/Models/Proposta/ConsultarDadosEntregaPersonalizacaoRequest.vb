' Holds three numeric keys: an Int16 empresa and the Int32 values num_prod and cod_person.
Namespace UAUApi.Models.Proposta
Public Class ConsultarDadosEntregaPersonalizacaoRequest
    Public Property empresa As Int16
    Public Property num_prod As Int32
    Public Property cod_person As Int32
End Class
End Namespace
