' Plain request model with no logic of its own: it carries a supplier name, company and works
' codes, an order number, a numeric response type and free text.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
''' <summary>
''' FluentValidation's Validator attribute binds
''' ConfirmarRecebimentoOrdemCompraFornecedorRequestValidation to this type, so attribute-based
''' validation checks incoming instances with that class.
''' </summary>
<Validator(GetType(ConfirmarRecebimentoOrdemCompraFornecedorRequestValidation))>
Public Class ConfirmarRecebimentoOrdemCompraFornecedorRequest
    Public Property nomeFornecedor As String
    Public Property codigoEmpresa As Integer
    Public Property codigoObra As String
    Public Property ordemDeCompra As Integer
    Public Property tipoResposta As Integer
    Public Property observacao As String
End Class
End Namespace
