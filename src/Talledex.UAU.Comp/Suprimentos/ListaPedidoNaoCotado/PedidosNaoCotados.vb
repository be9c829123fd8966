' Bundles three typed lists into one object that the ComClass attribute exposes to COM callers; no
' logic here ties the lists to one another.
Imports Talledex.UAU.Repositorio

Namespace Suprimentos.ListaPedidoNaoCotado
	<ComClass()>
	Public Class PedidosNaoCotados

		''' <summary>
		''' No list is created here: each property returns Nothing until assigned, and the setter
		''' keeps the caller's list reference.
		''' </summary>
		Private listPedidosValue As List(Of PedidosInfo)
		Private listItensPedidosValue As List(Of ItensCot_tempInfo)
		Private listSiItemPedValue As List(Of ItemPedSIInfo)
		Public Property listPedidos As List(Of PedidosInfo)
			Get
				Return listPedidosValue
			End Get
			Set(value As List(Of PedidosInfo))
				listPedidosValue = value
			End Set
		End Property

		Public Property listItensPedidos As List(Of ItensCot_tempInfo)
			Get
				Return listItensPedidosValue
			End Get
			Set(value As List(Of ItensCot_tempInfo))
				listItensPedidosValue = value
			End Set
		End Property

		Public Property listSiItemPed As List(Of ItemPedSIInfo)
			Get
				Return listSiItemPedValue
			End Get
			Set(value As List(Of ItemPedSIInfo))
				listSiItemPedValue = value
			End Set
		End Property
	End Class
End Namespace
