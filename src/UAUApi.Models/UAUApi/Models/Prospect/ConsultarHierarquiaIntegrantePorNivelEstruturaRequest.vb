' Query parameters: an integer cod_hierarquia, a cod_cargo string and an integer
' codusuariopes_super.
Namespace UAUApi.Models.Prospect
Public Class ConsultarHierarquiaIntegrantePorNivelEstruturaRequest
    Public Property cod_hierarquia As Integer
    Public Property cod_cargo As String
    Public Property codusuariopes_super As Integer
End Class
End Namespace
