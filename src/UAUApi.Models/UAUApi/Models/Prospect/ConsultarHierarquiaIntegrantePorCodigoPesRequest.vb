' Query parameters: an integer cod_pes, an integer cod_hrq and a sub_hierarquia flag.
Namespace UAUApi.Models.Prospect
Public Class ConsultarHierarquiaIntegrantePorCodigoPesRequest
    Public Property cod_pes As Integer
    Public Property sub_hierarquia As Boolean
    Public Property cod_hrq As Integer
End Class
End Namespace
