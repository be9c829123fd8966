' Request body whose properties are bound from the caller and then checked by the validator named
' in its attribute.
Imports FluentValidation.Attributes
Imports UAU.ChavePix.AppServices
Imports UAUApi.Validacao.Interno.EspelhoVenda

Namespace UAUApi.Models.Espelho
    <ValidatorAttribute(GetType(AlterarDataEntregaChavesRequestValidation))>
    Public Class AlterarDataEntregaChavesRequest
        Public Property codigoEmpresa As Integer
        Public Property codigoProduto As Integer
        Public Property numeroPersonalizacao As Integer
        ''' <summary>
        ''' A Date is never Nothing, so an omitted value stays Date.MinValue.
        ''' </summary>
        Public Property dataEntregaChaves As Date
        Public Property observacao As String
    End Class
End Namespace
