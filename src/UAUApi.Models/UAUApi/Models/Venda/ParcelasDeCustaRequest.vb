' Defines a request that carries a list of cost installments. DataAnnotations Required attributes
' check each item, and the CustaRequestValidation FluentValidation validator is attached to its
' class.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Venda
    Public Class ParcelasDeCustaRequest
        <Required>
        Public Property custas As New List(Of CustaRequest)
    End Class

    <Validator(GetType(CustaRequestValidation))>
    Public Class CustaRequest
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property Venda As Integer
        <Required>
        Public Property Valor As Double
        <Required>
        Public Property Origem As Byte
        <Required>
        Public Property PlanoIdx As Short
        <Required>
        Public Property Tipo As Integer
        <Required>
        Public Property Frequencia As String
        <Required>
        Public Property Reajuste As String
        <Required>
        Public Property DtVencimento As Date
        <Required>
        Public Property DtReajuste As Date
        <Required>
        Public Property PadraoCobranca As Integer
        ''' <summary>
        ''' The fields from here on carry no Required attribute. The Cobrar flags are Byte values,
        ''' and the nullable fields may stay Nothing.
        ''' </summary>
        Public Property Observacao As String
        Public Property CobrarJurosAtraso As Byte
        Public Property CobrarMulta As Byte
        Public Property CobrarCorrecao As Byte
        Public Property CobrarImposto As Byte
        Public Property CobrarTxAdm As Byte
        Public Property CobrarRepasseLocador As Byte
        Public Property DataDeCompetencia As Date?
        Public Property NUMEROPARCELA As Integer?
        Public Property MeioPreferencialDeRecebimento As Integer?
        ''' <summary>
        ''' Starts with a new CapImportacaoCustasRequest instance, so Cap is not Nothing unless
        ''' something sets it that way.
        ''' </summary>
        Public Property Cap As New CapImportacaoCustasRequest
    End Class
End Namespace
