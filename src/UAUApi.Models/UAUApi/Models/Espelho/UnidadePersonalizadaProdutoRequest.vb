' Smallest validated request here: just codigoEmpresa, codigoProduto and numeroPersonalizacao, the
' same three Integer keys that open the other two EspelhoVenda-validated requests, checked by its
' named validator.
Imports FluentValidation.Attributes
Imports UAU.ChavePix.AppServices
Imports UAUApi.Validacao.Interno.EspelhoVenda

Namespace UAUApi.Models.Espelho
    <ValidatorAttribute(GetType(UnidadePersonalizadaProdutoRequestValidation))>
    Public Class UnidadePersonalizadaProdutoRequest
        Public Property codigoEmpresa As Integer
        Public Property codigoProduto As Integer
        Public Property numeroPersonalizacao As Integer
    End Class
End Namespace
