' Request payload with one Byte tipo_unidade, so only values 0 through 255 fit.
Namespace UAUApi.Models.Unidade
Public Class ConsultarUnidadesPorTipoUnidadeRequest
    Public Property tipo_unidade As Byte
End Class
End Namespace
