' Request body of three Integer identifiers, a new status code and a reason text, checked by the
' validator named in its attribute.
Imports FluentValidation.Attributes
Imports UAU.ChavePix.AppServices
Imports UAUApi.Validacao.Interno.EspelhoVenda

Namespace UAUApi.Models.Espelho
    <ValidatorAttribute(GetType(AlterarUnidadePersonalizadaRequestValidation))>
    Public Class AlterarUnidadePersonalizadaRequest
        Public Property codigoEmpresa As Integer
        Public Property codigoProduto As Integer
        Public Property numeroPersonalizacao As Integer
        Public Property novoStatusUnidade As Integer
        Public Property motivoAlteracao As String
        ''' <summary>
        ''' Nullable, so an omitted category stays Nothing, while the Integer fields above default
        ''' to 0.
        ''' </summary>
        Public Property categoriaStatusPersonalizacao As Nullable(Of Integer)
    End Class
End Namespace
