' Three-value request validated by EvolucaoContratoVendaRequestValidarion, which the
' FluentValidation Validator attribute links to the type.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(EvolucaoContratoVendaRequestValidarion))>
Public Class EvolucaoContratoVendaRequest
    Public Property codigoEmpresa As Integer
    Public Property codigoObra As String
    Public Property numeroVenda As Integer
End Class
End Namespace
