Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda
    ''' <summary>
    ''' Proposta a ser usada para geração da venda.
    ''' </summary>
    ''' <remarks></remarks>
    <Validator(GetType(PlanoIndexadorRequestValidation))>
    Public Class PlanoIndexadorRequest
        ''' <summary>
        ''' Número do grupo do PlanoIndexador - (codGrupoPlanoIdx na PlanoIndexador)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property codGrupoPlanoIdx As Integer
        ''' <summary>
        ''' Indexador utilizado para reajuste - (Indice na PlanoIndexador)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property indice As String
        ''' <summary>
        ''' Data a partir da qual será utilizado o índice para reajuste - (DatIdx na PlanoIndexador)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property data As Nullable(Of DateTime)
        ''' <summary>
        ''' Próxima data do reajuste - (DatDSI na PlanoIndexador)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property novaData As Nullable(Of DateTime)
    End Class
End Namespace
