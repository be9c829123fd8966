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
    End Class
End Namespace
