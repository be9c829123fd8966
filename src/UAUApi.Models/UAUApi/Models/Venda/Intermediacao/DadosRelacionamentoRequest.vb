' Holds the financing and relationship data that a sale request carries, including a nested
' request describing a linked sale.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.Intermediacao
    ''' <summary>
    ''' FluentValidation finds this type's rules in DadosRelacionamentoRequestValidation through
    ''' this attribute.
    ''' </summary>
    <Validator(GetType(DadosRelacionamentoRequestValidation))>
    Public Class DadosRelacionamentoRequest
        Public Property ContratoFinanciamento As String
        ''' <summary>
        ''' Nullable, so a request can leave the signing date unset as Nothing.
        ''' </summary>
        Public Property DataAssinatura As Date?
        ''' <summary>
        '''    Valor financiado não utilizado pelo Caixa.
        ''' </summary>
        Public Property ValorPreFinanciamento As Decimal

        ''' <summary>
        '''   Valor financiado utlizado pelo Caixa.
        ''' </summary>
        Public Property ValorFinanciamento As Decimal
        Public Property Atividade As Byte
        Public Property Comentario As String
        Public Property CodigoFinalidade As Integer
        Public Property CodigoDivulgacao As Integer

        Public Property VendaVinculada As VendaVinculadaRequest
    End Class
End Namespace
