' Request payload holding a codigo_insumo string and a Boolean flag that defaults to False.
Namespace UAUApi.Models.Unidade
Public Class ConsultarUnidadePorInsumoRequest
    Public Property codigo_insumo As String
    Public Property colunacodigo_insumo As Boolean
End Class
End Namespace
