' Identifies a venda by empresa, obra and venda, each Required, with further rules in
' ManterStatusEscrituracaoVendaRequestValidation linked by the Validator attribute.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(ManterStatusEscrituracaoVendaRequestValidation))>
Public Class ManterStatusEscrituracaoVendaRequest
    <System.ComponentModel.DataAnnotations.Required>
    Public Property empresa As Short
    <System.ComponentModel.DataAnnotations.Required>
    Public Property obra As String
    <System.ComponentModel.DataAnnotations.Required>
    Public Property venda As Integer
    ''' <summary>
    ''' This list is not Required here and may arrive as Nothing.
    ''' </summary>
    Public Property statusEscrituracao As List(Of CodigoStatus)
End Class
End Namespace
