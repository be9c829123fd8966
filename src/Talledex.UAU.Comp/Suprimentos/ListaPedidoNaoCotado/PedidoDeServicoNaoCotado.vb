' Holds three lists of repository records (PedidosInfo, ItensCotServ_tempInfo and ItemPedSIInfo)
' for passing between callers, including COM clients. Each property reads and writes its private
' field directly. The setter keeps the caller's list reference and the getter returns that same
' list. Each list is Nothing until it is assigned.
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports Talledex.UAU.Repositorio

Namespace Suprimentos.ListaPedidoNaoCotado
''' <summary>
''' ComClass exposes the three public properties to COM clients as well as to .NET code.
''' </summary>
<ComClass()> _
    Public Class PedidoDeServicoNaoCotado
    Private _listPedidos As List(Of Repositorio.PedidosInfo)
    Private _listItensPedidosDeServico As List(Of Repositorio.ItensCotServ_tempInfo)
    Private _listSiItemPed As List(Of Repositorio.ItemPedSIInfo)

    Public Property listPedidos() As List(Of Repositorio.PedidosInfo)
        Get
            Return _listPedidos
        End Get
        Set(value As List(Of Repositorio.PedidosInfo))
            _listPedidos = value
        End Set
    End Property
    Public Property listItensPedidosDeServico() As List(Of Repositorio.ItensCotServ_tempInfo)
        Get
            Return _listItensPedidosDeServico
        End Get
        Set(value As List(Of Repositorio.ItensCotServ_tempInfo))
            _listItensPedidosDeServico = value
        End Set
    End Property
    Public Property listSiItemPed() As List(Of Repositorio.ItemPedSIInfo)
        Get
            Return _listSiItemPed
        End Get
        Set(value As List(Of Repositorio.ItemPedSIInfo))
            _listSiItemPed = value
        End Set
    End Property
End Class
End Namespace
