' Request checked by MenorPrecoPersonParametrosRequestValidation from the CobrancaLoja validation
' namespace, rather than the EspelhoVenda one used by the other validated requests here.
Imports FluentValidation.Attributes
Imports UAU.Cobranca.Enumeradores
Imports UAU.Cobranca.Regras
Imports UAUApi.Validacao.CobrancaLoja

Namespace UAUApi.Models.Espelho
    <ValidatorAttribute(GetType(MenorPrecoPersonParametrosRequestValidation))>
    Public Class RetornarMenorPrecoPersonRequest
        Public Property tipoContrato As EnumTipoContratoUnidade
        Public Property codProduto As Integer
        Public Property codCategPreco As String
        Public Property numeroPerson As Integer
        Public Property empresa As Short
        Public Property dataCategPrecoProduto As Date
        ''' <summary>
        ''' A Double, so a fractional value such as 2.5 binds without rounding.
        ''' </summary>
        Public Property porcPrecoMinimo As Double
    End Class
End Namespace
