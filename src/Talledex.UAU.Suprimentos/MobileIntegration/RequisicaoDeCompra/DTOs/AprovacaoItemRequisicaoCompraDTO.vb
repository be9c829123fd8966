' Plain property containers for purchase-requisition approval data: an approver and date pair, a
' pending requisition header, and a pending requisition item. None of them holds logic or
' validation. Every property is an auto-implemented read/write value, so any agreement between
' fields is up to whoever fills them. All three classes are hidden from COM.
Imports System.Runtime.InteropServices

Namespace MobileIntegration.RequisicaoDeCompra.DTOs
''' <summary>
''' ComVisible(False) keeps this type out of COM type libraries even when the assembly is exposed to
''' COM.
''' </summary>
<ComVisible(False)>
Public Class AprovacaoItemRequisicaoCompraDTO

    Public Property Usuario As String
    ''' <summary>
    ''' The date travels as a String, not a Date, so its format is whatever the producer writes;
    ''' nothing here parses it.
    ''' </summary>
    Public Property Data As String

End Class
<ComVisible(False)>
Public Class RequisicaoCompraPendenteDTO

    Public Property NumeroRequisicao As Integer
    Public Property NumPedidoReq As Integer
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
    ''' <summary>
    ''' These Byte properties hold only 0 to 255 and default to 0 when never set.
    ''' </summary>
    Public Property AprovacaoSeqUsuario As Byte
    Public Property TipoRequisicao As Byte
    Public Property PosicaoDoAprovador As Byte

End Class
<ComVisible(False)>
Public Class ItemRequisicaoCompraPendenteDTO

    Public Property NumeroRequisicaoItem As Integer
    Public Property CodItem As String
    Public Property DescItem As String
    Public Property NumItemRequisicao As Short
    Public Property UnidItem As String
    Public Property QtdeItem As Double
    Public Property PrecoItem As Double
    Public Property ValorTotalItem As Double
    ''' <summary>
    ''' Unlike the header's string DataRequisicao, this start date is a typed Date and defaults to
    ''' Date.MinValue when unset.
    ''' </summary>
    Public Property DTInicioItem As Date
    Public Property EmpresaItem As Short
    Public Property DescricaoEmpresaITem As String

    Public Property ObraItem As String
    Public Property DescricaoObraItem As String
    Public Property StatusConfirmacaoItem As Byte
    Public Property NumeroDoPedido As Integer

End Class

End Namespace
