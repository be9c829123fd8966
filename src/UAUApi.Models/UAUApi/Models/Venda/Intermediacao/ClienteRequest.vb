Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.Intermediacao
    ''' <summary>
    ''' FluentValidation finds this type's rules in ClienteRequestValidation through this attribute.
    ''' </summary>
    <Validator(GetType(ClienteRequestValidation))>
    Public Class ClienteRequest
        Public Property Codigo As Integer

        ''' <summary>
        ''' TipoCliente is a Byte, so only 0 to 255 can bind. An omitted value reads as 0.
        ''' </summary>
        Public Property TipoCliente As Byte

        ''' <summary>
        '''   Percentual da participação do cliente.
        ''' </summary>
        Public Property PercentualTitular As Decimal

        ''' <summary>
        '''   Campo apenas para importação.
        ''' </summary>
        Public Property Principal As Boolean?

        ''' <summary>
        '''   Campo apenas para importação.
        ''' </summary>
        Public Property EmiteBoleto As Boolean?
    End Class
End Namespace
