' Request bodies for two operations. Confirming a stock delivery bundles the requisition, its exit
' lines, base64 attachments and the user. Listing stock requisitions takes a code, company, work
' and user.
Imports UAUApi.Models.Anexo

Namespace UAUApi.Models.RequisicaoEstoque
Public Class ConfirmarEntregaEstoqueRequest
    Public Property Requisicao As RequisicaoEstoqueReq
    Public Property ItensSaidaRequisicao As List(Of SaidaItemRequisicaoEstoque)
    Public Property Anexos As List(Of EstruturaAnexoBase64)
    Public Property Usuario As String
End Class

Public Class ListarRequisicoesEstoquesPorCodigoRequest
    Public Property codigo As Integer
    Public Property empresa As Integer
    Public Property obra As String
    Public Property usuario As String
End Class
End Namespace
