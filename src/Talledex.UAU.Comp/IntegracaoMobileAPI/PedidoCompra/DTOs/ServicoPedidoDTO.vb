Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ServicoPedidoDTO

    Public Property origem As Integer

    Public Property produto As Integer

    ''' <summary> Numero do contrato escolhido para o produto  </summary>
    Public Property Contrato As Integer

    ''' <summary> Código do Serviço do contrato selecionado  </summary>
    Public Property item As String

    ''' <summary> Código do insumo no catálogo  </summary>
    Public Property servico As String

    ''' <summary> Descricao do Código do insumo no catálogo  </summary>
    Public Property descricao As String

    Public Property status As Integer

    ''' <summary>  Unidade de medida do serviço  </summary>
    Public Property unidade As String

    Public Property quantidade As Double

    Public Property Preco As Double

    ''' <summary>
    ''' Not computed from quantidade and Preco; the class keeps whatever value it is given.
    ''' </summary>
    Public Property total As Double

    Public Property cap As String

    Public Property capDescricao As String

    Public Property codigoFiscal As Integer
    Public Property descricaoFiscal As String

    ''' <summary>
    ''' Date is a value type, so an unset date holds Date.MinValue, not Nothing. No check keeps
    ''' dataFim on or after dataInicio.
    ''' </summary>
    Public Property dataInicio As Date

    Public Property dataFim As Date


    Public Property NumeroOrcamento As Integer

    Public Property CodCatMovFin As String
    Public Property DescCatMovFin As String

End Class
End Namespace
