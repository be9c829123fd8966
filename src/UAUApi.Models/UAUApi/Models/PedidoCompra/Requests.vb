' Parameter holders for purchase-order queries: each class is only auto-implemented properties,
' with no logic, validation or defaults of its own. An unset Integer or Byte reads 0, an unset
' Date reads Date.MinValue and an unset String reads Nothing. Any range or presence checks must
' therefore be done by the code that consumes these objects.
Namespace UAUApi.Models.PedidoCompra

    Public Class RetornaInsumosDoTipoServicoRequest
        Public Property SearchText As String
        ''' <summary>
        ''' Page and PageSize default to 0 when omitted, and nothing here rejects zero or negative
        ''' values.
        ''' </summary>
        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property DescricaoServico As String
        Public Property Unidade As String
        Public Property ServicoFiscal As String
        Public Property CodigoCap As String
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Categoria As String
        Public Property Orcamento As String
        Public Property OrigemServico As Integer
    End Class

    Public Class RetornaInsumosDoTipoManutPatrimonioRequest
        Public Property SearchText As String
        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property Categoria As String
        Public Property Unidade As String
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Manutencao As String
        Public Property Patrimonio As String
    End Class

    Public Class RetornaInsumosDoTipoPlanejadoRequest
        Public Property SearchText As String
        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property Categoria As String
        Public Property Unidade As String
        Public Property Empresa As Integer
        Public Property Obra As String
        ''' <summary>
        ''' Because Date is a value type, an omitted MesPl is Date.MinValue, which cannot be told
        ''' apart from a caller deliberately sending that date.
        ''' </summary>
        Public Property MesPl As Date
    End Class

    Public Class RetornaVinculoItemRequest
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Insumo As String
        Public Property MesPl As Date
    End Class

    Public Class RetornaSIsPendentesRequest
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Tipo As Integer
        Public Property MesPl As Date
        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property TextoPesquisa As String
        Public Property CodInsumoComprado As String
        ''' <summary>
        ''' This is a Boolean, so an omitted flag is simply False.
        ''' </summary>
        Public Property comQuantidade As Boolean
    End Class

    Public Class ValidaLeadTimeRequest
        Public Property Empresa As Integer
        Public Property Obra As String
        ''' <summary>
        ''' A Byte holds 0 to 255, and converting a larger number into it raises OverflowException
        ''' under Visual Basic's default overflow checking.
        ''' </summary>
        Public Property TipoPedido As Byte
        Public Property DataEntrega As Date
    End Class

    Public Class PrecoInsumoRequest
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Insumo As String
        Public Property TipoPedido As Byte
        Public Property MesReferencia As Date
        Public Property DataEntrega As Date
    End Class

    Public Class ValidarCategoriaInsumoRequest
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Categoria As String
        Public Property Insumo As String
        Public Property InsumoPlanejado As String
    End Class

    Public Class RetornaUnidadesDoInsumoRequest
        Public Property codInsumo As String
    End Class

    Public Class RetornarItensPedidosPendentesEmpresaObraRequest
        Public Property Usuario As String
        Public Property Empresa As Integer
        Public Property Obra As String
        ''' <summary>
        ''' Paging here uses Limit with Row and cursor instead of the Page and PageSize pair used by
        ''' the other requests.
        ''' </summary>
        Public Property Limit As Integer
        Public Property Busca As String
        Public Property Row As Integer
        Public Property Departamento As String
        Public Property Cargo As String
        Public Property pedido As Integer
        Public Property cursor As Integer
        ''' <summary>
        ''' Unlike in ValidaLeadTimeRequest and PrecoInsumoRequest, TipoPedido is an Integer here,
        ''' so this class accepts values above 255.
        ''' </summary>
        Public Property TipoPedido As Integer
        Public Property NumeroPedido As Integer
    End Class

End Namespace
