Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda
    ''' <summary>
    ''' Proposta a ser usada para geração da venda.
    ''' </summary>
    ''' <remarks></remarks>
    <Validator(GetType(NaoTitularAvalistaRequestValidation))>
    Public Class NaoTitularAvalistaRequest
        ''' <summary>
        ''' Código da pessoa que será o não titular da venda.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property codPessoa As Integer
        ''' <summary>
        ''' Tipo que será tratado o não titular da venda.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Tipo As Byte

    End Class
End Namespace
