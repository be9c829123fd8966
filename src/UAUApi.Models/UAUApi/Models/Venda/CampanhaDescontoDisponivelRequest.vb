' Request of five values whose rules sit in CampanhaDescontoDisponivelRequestValidation, which the
' FluentValidation Validator attribute ties to the type.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(CampanhaDescontoDisponivelRequestValidation))>
Public Class CampanhaDescontoDisponivelRequest
    Public Property codigoEmpresa As Short
    Public Property codigoObra As String
    Public Property numeroVenda As Integer
    Public Property dataCalculo As Date
    Public Property dataCorrecao As Date

End Class
End Namespace
