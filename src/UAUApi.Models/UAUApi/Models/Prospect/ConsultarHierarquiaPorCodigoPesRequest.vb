' Request with a single field, the integer cod_pes, for a hierarchy lookup.
Namespace UAUApi.Models.Prospect
Public Class ConsultarHierarquiaPorCodigoPesRequest
    Public Property cod_pes As Integer

End Class
End Namespace
