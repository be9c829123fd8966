' Holds an Int16 empresa and two Int32 codes as plain properties.
Namespace UAUApi.Models.AcompContratos
Public Class ConsultarAcompanhamentosParaImpressaoRequest
    Public Property empresa As Int16
    Public Property codigo_contrato As Int32
    Public Property codigo_acompanhamento As Int32
End Class
End Namespace
