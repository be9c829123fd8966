' Flat data carrier for one purchase requisition: header fields, aggregate counts and values, and
' day counts. Unlike the DTOs in AprovacaoItemRequisicaoCompraDTO.vb, it has no ComVisible
' attribute, so it follows the assembly's default COM visibility.
Namespace MobileIntegration.RequisicaoDeCompra.DTOs
Public Class RequisicaoCompraDTO

    Public Property NumPedidoReq As Integer
    Public Property NumeroRequisicao As Integer
    Public Property CodigoEmpresa As Short
    Public Property DescricaoEmpresa As String
    Public Property CodigoObra As String
    Public Property DescricaoObra As String
    Public Property UFObra As String
    Public Property CodigoFornecedor As Integer
    Public Property NomeFornecedor As String
    Public Property NumeroAcordoCorp As Integer
    Public Property ObjetoAcordoCorp As String
    Public Property TipoFrete As String
    Public Property TotalRequisicao As Double
    Public Property CasasDecimaisPreco As Integer
    Public Property CasasDecimaisQuantidade As Integer
    Public Property DataRequisicao As String
    Public Property UsuarioCadastro As String
    Public Property ObervacaoRequisicao As String

    Public Property QtdeRequisicoes As Integer
    ''' <summary>
    ''' PrecoRequisicoes is a Double and keeps fractions. Total, Quantidade and valor_total below
    ''' are Integers and hold whole numbers only.
    ''' </summary>
    Public Property PrecoRequisicoes As Double

    Public Property Total As Integer
    Public Property Quantidade As Integer
    Public Property valor_total As Integer
    Public Property TipoRequisicao As Byte
    Public Property PosicaoDoAprovador As Byte


    Public Property DiasTotais As Integer
    Public Property DiasAprovacao As Integer

End Class
End Namespace
