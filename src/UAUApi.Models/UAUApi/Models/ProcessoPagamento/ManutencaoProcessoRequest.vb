' Describes a change to an existing payment process, located by Numero, Empresa and Obra, with
' optional header fields and one nested installment in Parcela. Nullable properties can be left as
' Nothing, and the attached validator checks the request.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Namespace UAUApi.Models.ProcessoPagamento
    <Validator(GetType(ManutencaoProcessoRequestValidation))>
    Public Class ManutencaoProcessoRequest

        <Required>
        Public Property Numero As Integer
        <Required>
        Public Property Empresa As Integer
        <Required>
        Public Property Obra As String

        Public Property CodigoFornecedor As Integer?
        Public Property CodigoNovoBeneficiario As Integer?
        Public Property Antecipado As Boolean?
        Public Property Retroacao As Short?
        Public Property CodigoDepartamento As String
        Public Property TipoJuros As Byte?
        Public Property TaxaJurosAtraso As Double?
        Public Property TaxaMultaAtraso As Double?
        Public Property ChaveNfe As String

        ''' <summary>
        ''' Parcela is a single object, not a list, so one request carries at most one installment.
        ''' </summary>
        Public Property Parcela As ManutencaoProcessoParcela
        'permitir pagamento mesmo com boleto vencido
        Public Property NumeroProtocolo As Integer?
        Public Property PermiteBoletoVencido As Boolean?
    End Class

End Namespace
