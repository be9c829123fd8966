' Request objects that carry parameters as public auto-properties with no validation or defaults.
' Most are plain value bags. VerificarContratoCotacaoRequest and GravarPedidoCompraRequest also
' carry a DataSet that travels as the JSON string ds_dados_json. ds_dados_add serializes the
' DataSet into that string and keeps the object. ds_dados turns the string back into a DataSet
' only on its first read, caches it, and then empties the string.
Namespace UAUApi.Models.PedidoCompra
Public Class BuscarUnidadesInsumoRequest
    Public Property insumo As String
End Class
Public Class BuscarDescricaoDepreciacaoRequest
    Public Property cod_dep As String
End Class
''' <summary>
''' Carries a value, its unit and target unit, slots for the converted value and a message, and two
''' validation flags. Nothing in this class fills valor_conv or msg_ret.
''' </summary>
Public Class ConverteUnidRequest
    Public Property tipo_conv As Byte
    Public Property valor As Double
    Public Property valor_conv As Double
    Public Property unid As String
    Public Property unid_conv As String
    Public Property validar As Boolean
    Public Property validar_volta As Boolean
    Public Property msg_ret As String
End Class
Public Class BuscarObraFiscalRequest
    ''' <summary>
    ''' The company code is a Short here and in several other requests, but a String in
    ''' ConsultarContratosRequest and GravarPedidoCompraRequest and an Integer in others, so callers
    ''' must convert it to each request's type.
    ''' </summary>
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
End Class
Public Class VerificarContratoCotacaoRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    ''' <summary>
    ''' Cached DataSet. While it is set, ds_dados returns it and ignores any later change to
    ''' ds_dados_json.
    ''' </summary>
    Private ds_dadosValue As DataSet
    ''' <summary>
    ''' Deserializes only when nothing is cached and the JSON is non-empty. After the first
    ''' successful read, ds_dados_json is empty, so the data then exists only in this cached object.
    ''' With neither cache nor JSON, it returns Nothing.
    ''' </summary>
    Public Function ds_dados() As DataSet
        If ds_dadosValue Is Nothing AndAlso Not String.IsNullOrEmpty(ds_dados_json) Then
            ds_dadosValue = JsonConvertCustom.DeserializeDataSet(ds_dados_json)
            ds_dados_json = String.Empty
        End If
        Return ds_dadosValue
    End Function
    ''' <summary>
    ''' Keeps both forms in step: the JSON for transport and the object for local reads. Passing
    ''' Nothing clears both, so ds_dados then returns Nothing.
    ''' </summary>
    Public Sub ds_dados_add(data As DataSet)
        If data IsNot Nothing Then
            ds_dados_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            ds_dados_json = String.Empty
        End If
        ds_dadosValue = data
    End Sub
    ''' <summary>
    ''' Transport form of the DataSet. Setting it directly takes effect only while no DataSet is
    ''' cached.
    ''' </summary>
    Public Property ds_dados_json As String
End Class
Public Class ConsultarContratosRequest
    Public Property codigo_empresa As String
    Public Property codigo_obra As String
End Class
Public Class GravarPedidoCompraRequest
    Public Property codigo_empresa As String
    Public Property codigo_obra As String
    Public Property obra_fiscal As String
    Public Property usuario As String
    Public Property observacao As String
    Private ds_dadosValue As DataSet
    ''' <summary>
    ''' Same lazy read and one-time clearing of ds_dados_json as in VerificarContratoCotacaoRequest.
    ''' </summary>
    Public Function ds_dados() As DataSet
        If ds_dadosValue Is Nothing AndAlso Not String.IsNullOrEmpty(ds_dados_json) Then
            ds_dadosValue = JsonConvertCustom.DeserializeDataSet(ds_dados_json)
            ds_dados_json = String.Empty
        End If
        Return ds_dadosValue
    End Function
    ''' <summary>
    ''' Same paired update as in VerificarContratoCotacaoRequest: Nothing clears both the JSON and
    ''' the cached DataSet.
    ''' </summary>
    Public Sub ds_dados_add(data As DataSet)
        If data IsNot Nothing Then
            ds_dados_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            ds_dados_json = String.Empty
        End If
        ds_dadosValue = data
    End Sub
    Public Property ds_dados_json As String
End Class
Public Class ValidarDataEntregaRequest
    Public Property data_entrega As Date
    Public Property pedido_emergencial As Boolean
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
End Class
Public Class ValidarVigenciaContratoRequest
    Public Property codigo_empresa As Short
    Public Property numero_contrato As Integer
End Class
''' <summary>
''' The three item lists and the InsumosExtrapolados array have no initializers, so each is Nothing
''' unless the sender sets it. Readers must check before iterating.
''' </summary>
Public Class GravarPedidoDeCompraRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property info_pedido As InfoPedido
    Public Property listinfoitens_ped As List(Of InfoItensCot_temp)
    ''' <summary>
    ''' tipoPedido and tipoPedidoSelecionado are separate Byte fields (0 to 255), and nothing here
    ''' keeps them equal.
    ''' </summary>
    Public Property tipoPedido As Byte
    Public Property listinfoitensvinc_ped As List(Of ItemPedSI)
    Public Property listainfoitens_servico As List(Of ItensCotServ_temp)
    Public Property qtdaprovacao_ped As Integer
    Public Property usuario_logado As String
    Public Property alterardataent_insumo As Boolean
    Public Property tipoPedidoSelecionado As Byte
    Public Property InsumosExtrapolados As InsumosExtrapolados()
End Class
Public Class InsumosExtrapolados
    Public Property codigoInsumo As String
    Public Property unidade As String
    Public Property quantidade As Double
    Public Property preco As Double
    ''' <summary>
    ''' Numeric justification code sent alongside the free-text justificativa, one pair per insumo
    ''' entry.
    ''' </summary>
    Public Property codJustificativa As Integer
    Public Property justificativa As String
End Class
Public Class VincularItensManutencaoAoPedidoRequest
    Public Property codigo_empresa As Integer
    Public Property codigo_obra As String
    Public Property num_pedido As Integer
    Public Property num_patrimonio As Integer
    Public Property nummanut_patrimonio As Integer
    Public Property numitemmanutencao_patrimonio As Integer
End Class
Public Class ConsultarQuantidadeAprovacaoPedPorEmpresaRequest
    Public Property codigo_empresa As Short
End Class
Public Class RecalcularDataEntregaPorInsumoRequest
    ''' <summary>
    ''' Carries the current delivery date and the insumo code. The date is a value type, so it
    ''' defaults to Date.MinValue when not sent.
    ''' </summary>
    Public Property dataent_atual As Date
    Public Property codigo_insumo As String
End Class
Public Class ConsultarAlterarDataEntregaInsumoPorObraRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
End Class
Public Class ConsultarTipoVinculoContratoRequest
    Public Property codigo_empresa As Integer
    Public Property contrato As Integer
End Class
''' <summary>
''' limit and where_clausule are carried exactly as given, with no range or content checks in this
''' class.
''' </summary>
Public Class ConsultarItensPedidosPendentesAppRequest
    Public Property usuario As String
    Public Property limit As Integer
    Public Property where_clausule As String
    Public Property departamento As String
    Public Property cargo As String
End Class
Public Class ConsultarItensPedidosPendentesPorPedidoAppRequest
    Public Property codigo_empresa As Integer
    Public Property codigo_obra As String
    Public Property pedido As Integer
    Public Property usuario As String
    Public Property departamento As String
    Public Property cargo As String
End Class
Public Class ConsultarItensPedidosPendentesEmpresaObraAppRequest
    Public Property codigo_empresa As Integer
    Public Property codigo_obra As String
    Public Property usuario As String
    Public Property limit As Integer
    Public Property where_clausule As String
    Public Property departamento As String
    Public Property cargo As String
End Class
End Namespace
