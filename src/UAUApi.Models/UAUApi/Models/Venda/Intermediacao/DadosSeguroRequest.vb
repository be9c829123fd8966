Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.Intermediacao
    <Validator(GetType(DadosSeguroRequestValidation))>
    Public Class DadosSeguroRequest
        ''' <summary>
        ''' Both insurance codes are Bytes, limited to 0 to 255, and read as 0 when omitted.
        ''' </summary>
        Public Property TipoSeguro As Byte
        Public Property TipoCalculo As Byte
        Public Property ValorCalculo As Decimal
        Public Property Cap As String
        ''' <summary>
        ''' The insurer and the insurance code, the base value and rate, and the accounting entry's
        ''' history.
        ''' </summary>
        Public Property Cnpj As String
        Public Property CodigoSeguro As Integer
        Public Property ValorBase As Decimal
        Public Property Aliquota As Decimal
        Public Property HistLancContabilSeguro As String
    End Class
End Namespace
