' Request model whose only member is an EnumAtInatCidade, which holds the enum's zero value when
' not set.
Namespace UAUApi.Models.Localidade
Public Class ConsultarNaturalidadesRequest
    Public Property enumat_inat As EnumAtInatCidade
End Class
End Namespace
