' Request shapes for adding suppliers and their item terms to a reference price list, where each
' supplier carries a list of items and each class names its own validator through the Validator
' attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ListaPrecoReferencia
    ''' <summary>
    ''' A supplier of a reference price list, found by code or by CPF/CNPJ, with its items.
    ''' </summary>
    <Validator(GetType(InserirFornecedoresRequestValidation))>
    Public Class ListaFornecedorRequest
        ''' <summary>
        ''' Every numeric and date member is nullable, so an omitted value stays Nothing and can be
        ''' told apart from zero.
        ''' </summary>
        Public Property NumeroLista As Integer?
        Public Property CodigoFornecedor As Integer?
        Public Property CPFCNPJ As String
        Public Property ValorMinimoPedFOB As Decimal?
        Public Property ValorMinimoPedCIF As Decimal?
        Public Property DataInicio As Date?
        Public Property DataTermino As Date?
        Public Property Contato As String
        Public Property ItensPorFornecedor As List(Of ItemPorFornecedorRequest)
    End Class

    <Validator(GetType(InserirItensFornecedoresRequestValidation))>
    Public Class ItemPorFornecedorRequest
        Public Property CodigoItem As String
        Public Property PrecoItem As Decimal?
        Public Property QtdeMinima As Decimal?
        Public Property Multiplo As Decimal?
        Public Property DiasEntrega As Integer?
        ''' <summary>
        ''' 0 (CIF) or 1 (FOB).
        ''' </summary>
        Public Property TipoFrete As Integer?
        Public Property Observacao As String
    End Class
End Namespace
