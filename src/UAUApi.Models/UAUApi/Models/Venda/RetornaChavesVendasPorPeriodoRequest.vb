' Two dates, two filters and an EmpresaObra list, validated by
' RetornaChavesVendasPorPeriodoRequestValidation through the Validator attribute.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(RetornaChavesVendasPorPeriodoRequestValidation))>
Public Class RetornaChavesVendasPorPeriodoRequest
    Public Property data_inicio As Date
    Public Property data_fim As Date
    ''' <summary>
    ''' This is False when omitted.
    ''' </summary>
    Public Property status_escrituracao As Boolean
    Public Property statusVenda As String
    Public Property listaEmpresaObra As List(Of EmpresaObra)
End Class
End Namespace
