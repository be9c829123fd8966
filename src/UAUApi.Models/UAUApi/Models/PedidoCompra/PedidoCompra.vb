' Request and info classes for purchase orders, holding data with no logic or validation.
' AprovarPedidosRequest holds Departamento and Cargo once beside a list of AprovarPedidoRequest
' entries. The filter request keeps its period as strings, while DashboardRequest uses Date
' values.
Namespace UAUApi.Models.PedidoCompra

    Public Class AprovarPedidosRequest
        Public Property Departamento As String
        Public Property Cargo As String
        ''' <summary>
        ''' The list is not created here, so it stays Nothing until a caller assigns it. Check it
        ''' before looping.
        ''' </summary>
        Public Property Pedidos As List(Of AprovarPedidoRequest)
    End Class
    Public Class AprovarPedidoRequest

        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property CodItem As String
        Public Property NumItemPed As Integer
        Public Property CodPedido As Integer
        Public Property TipoPedido As Integer

        Public Property CodJustificativa As Integer
        Public Property ObsJustificativa As String
    End Class

    Public Class RetornarItensPedidosFiltradosRequest
        Public Property EmpresaObra As List(Of String)
        ''' <summary>
        ''' These dates are strings and are not parsed by this class.
        ''' </summary>
        Public Property DataInicio As String
        Public Property DataFim As String
        Public Property TipoPedido As String
        Public Property CodInsumo As String
        Public Property CatInsumo As String
        Public Property Usuario As String

    End Class

    Public Class DashboardRequest
        Public Property EmpresaObras As List(Of String)
        Public Property UsuarioSolicitante As String
        ''' <summary>
        ''' When no value is set, these Date properties default to Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Public Property PeriodoInicial As Date
        Public Property PeriodoFinal As Date

    End Class

    Public Class InfoItensCot_temp
        Public Property ItensCotTemp As ItensCot_temp
        Public Property tipoPedido As Byte
    End Class

    Public Class InfoPedido
        Public Property empresa_ped As Short
        Public Property obra_ped As String
        Public Property cod_ped As Integer
        Public Property dtpedido_ped As Date
        Public Property quem_ped As String
        Public Property tipo_ped As Byte
        Public Property obspedido_ped As String
        ''' <summary>
        ''' The nullable Byte keeps "not set" (Nothing) apart from 0.
        ''' </summary>
        Public Property anexos_ped As Byte?
        Public Property casadecqtde_ped As Byte
        Public Property casadecpreco_ped As Byte
        Public Property origem_ped As Byte

    End Class
End Namespace
