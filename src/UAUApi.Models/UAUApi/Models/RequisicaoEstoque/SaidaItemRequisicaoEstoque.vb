' SaidaItemRequisicaoEstoque records one exit against a requisition item, keyed by requisition,
' item and exit numbers plus company and work codes. AprovacaoRequisicaoRequest carries a
' requisition decision with a Boolean Aprovacao flag, an observation and base64 attachments.
Imports UAUApi.Models.Anexo

Namespace UAUApi.Models.RequisicaoEstoque
Public Class SaidaItemRequisicaoEstoque
    Public Property NumeroRequisicao As Integer
    Public Property NumeroItem As Integer
    Public Property NumeroSaida As Integer
    Public Property CodigoEmpresa As Integer
    Public Property CodigoObra As String
    ''' <summary>
    ''' Status is a Byte, so it holds only 0 to 255.
    ''' </summary>
    Public Property Status As Byte
    Public Property Observacao As String
    Public Property Quantidade As Double
    Public Property UsuarioCadastro As String
    Public Property DataCadastro As Date

End Class


Public Class AprovacaoRequisicaoRequest
    Public Property NumeroRequisicao As Integer
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Usuario As String
    Public Property Observacao As String
    Public Property Aprovacao As Boolean
    Public Property Anexos As List(Of EstruturaAnexoBase64)
End Class
End Namespace
