' Lookup criteria keyed Empresa through Servico plus Mes; unlike its neighbours it declares no
' Validator attribute and no Required.
Namespace UAUApi.Models.Planejamento
    Public Class ConsultarServicoPlanejamentoMes
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
        Public Property Servico As String
        Public Property Mes As String
    End Class
End Namespace
