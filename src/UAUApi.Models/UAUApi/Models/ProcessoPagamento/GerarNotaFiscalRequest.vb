' Request body for generating an invoice from explicitly supplied fields (type, species, series,
' number, sender, emission and entry dates) for a company, obra and process, with optional
' file-copy settings. Validation combines the DataAnnotations Required attributes with the
' FluentValidation class bound by the Validator attribute.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento

    ''' <summary>
    ''' Links the FluentValidation rules in GerarNotaFiscalValidation to this type.
    ''' </summary>
    <Validator(GetType(GerarNotaFiscalValidation))>
    Public Class GerarNotaFiscalRequest

        ''' <summary>
        ''' On value-type properties such as this Short, Required passes even when the field was
        ''' never sent, since the default 0 is not Nothing.
        ''' </summary>
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property NumeroProcesso As Integer
        ''' <summary>
        ''' Nullable, so Nothing means no particular installment.
        ''' </summary>
        Public Property Parcela As Integer?
        <Required>
        Public Property TipoNF As TipoNF
        <Required>
        Public Property Especie As String
        <Required>
        Public Property Serie As String
        ''' <summary>
        ''' Being a Boolean, this Required attribute is always satisfied; False is a valid value.
        ''' </summary>
        <Required>
        Public Property NFEletronica As Boolean
        Public Property ChaveNfe As String
        <Required>
        Public Property NumeroNotaFiscal As String
        <Required>
        Public Property CodigoRemetente As Integer
        <Required>
        Public Property DataEmissao As Date
        ''' <summary>
        ''' Required on these Boolean flags never fails, because a missing flag simply reads as
        ''' False.
        ''' </summary>
        <Required>
        Public Property DataDeEmissaoMaiorQueCadastro As Boolean
        <Required>
        Public Property DataEntrada As Date
        <Required>
        Public Property DataDeEntradaMaiorQueCadastro As Boolean

        ''' <summary>
        ''' Properties from here on carry no Required attribute and are optional as far as
        ''' DataAnnotations go.
        ''' </summary>
        Public Property ModeloNF As Integer?
        Public Property ArqNotaFiscal As String
        Public Property CaminhoOrigemArquivoLocal As String
        Public Property CaminhoDestinoArquivo As String
        Public Property NomeArquivo As String
        Public Property CopiarArquivo As Boolean
        ''' <summary>
        ''' Defaults to True through its initializer when the caller does not set it.
        ''' </summary>
        Public Property VincularADescontos As Boolean = True

    End Class
End Namespace
