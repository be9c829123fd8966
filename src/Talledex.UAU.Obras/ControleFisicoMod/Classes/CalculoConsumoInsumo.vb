' Carries the results of a consumption recalculation: an execution result, a list of controlled
' input consumptions and a list of ABC-curve consumption items. ObterConsumoPorInsumoCompra looks
' up one input code in the controlled list and returns seven of that entry's quantities as a flat
' Double array. ConsumosInsumosCompra exposes the same list as an array, because the generic lists
' are hidden from COM.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp

Namespace ControleFisicoMod.Classes
''' <summary>
''' AutoDual exposes the public, COM-visible members through a generated dual class interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CalculoConsumoInsumo

#Region "Propriedades"

    Private ConsumoRecalculadoValue As New Comp.ResultadoExecucao
    Public Property ConsumoRecalculado() As Comp.ResultadoExecucao
        Get
            Return ConsumoRecalculadoValue
        End Get
        Set(ByVal value As Comp.ResultadoExecucao)
            ConsumoRecalculadoValue = value
        End Set
    End Property

    Private ListaConsumoInsumoCompraValue As New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)

    <ComVisible(False)>
    Public Property ListaConsumoInsumoCompra() As List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
        Get
            Return ListaConsumoInsumoCompraValue
        End Get
        Set(ByVal value As List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado))
            ListaConsumoInsumoCompraValue = value
        End Set
    End Property

    Private ConsumosInsumosCompraValue As ControleFisicoMod.Classes.ConsumoInsumoControlado()
    Public ReadOnly Property ConsumosInsumosCompra() As ControleFisicoMod.Classes.ConsumoInsumoControlado()
        Get
            ' Rebuilds an empty list if the setter was given Nothing, so the getter returns an
            ' empty array rather than failing.
            If IsNothing(ListaConsumoInsumoCompraValue) Then
                ListaConsumoInsumoCompraValue = New List(Of ControleFisicoMod.Classes.ConsumoInsumoControlado)
            End If
            ' Each read copies the list into a new array, so changing that array does not change
            ' the list.
            ConsumosInsumosCompraValue = ListaConsumoInsumoCompraValue.ToArray
            Return ConsumosInsumosCompraValue
        End Get
    End Property

    Private ListaConsumoItemABCValue As New List(Of CurvaABCmod.Classes.ConsumoItemCurvaABC)
    <ComVisible(False)>
    Public Property ListaConsumoItemABC() As List(Of CurvaABCmod.Classes.ConsumoItemCurvaABC)
        Get
            Return ListaConsumoItemABCValue
        End Get
        Set(ByVal value As List(Of CurvaABCmod.Classes.ConsumoItemCurvaABC))
            ListaConsumoItemABCValue = value

        End Set
    End Property

#End Region

#Region "Métodos Públicos"
    Public Function ObterConsumoPorInsumoCompra(codInsumo As String) As Double()
        Dim listaConsumosTemp As New List(Of ConsumoInsumoControlado)
        Try
            Dim retorno() As Double = {}
            Dim listaConsumoPorInsumo As IEnumerable(Of ConsumoInsumoControlado)
            If Not IsNothing(Me.ListaConsumoInsumoCompraValue) AndAlso Me.ListaConsumoInsumoCompraValue.Count > 0 Then
                listaConsumoPorInsumo = From item In Me.ListaConsumoInsumoCompraValue
                                        Where item.CodInsumoIcf = codInsumo
                                        Select item

                ' The query is deferred, so Count and each First call scan the list again. Only
                ' the first entry with a matching code is used.
                If (listaConsumoPorInsumo.Count > 0) Then
                    retorno = New Double(6) {}
                    ' The index order is fixed and callers read by position: 0
                    ' QtdeTotInsEmPedidoIcf, 1 QtdeTotInsCompraRealizadaIcf, 2 QtdeVinculadaIabc,
                    ' 3 PercConsumoIabc, 4 QtdeSaldoVinculoAbc, 5 QtdeTotInsEmContratoIcf, 6
                    ' QtdeOrcadaIabc.
                    retorno = {listaConsumoPorInsumo.First.QtdeTotInsEmPedidoIcf,
                                            listaConsumoPorInsumo.First.QtdeTotInsCompraRealizadaIcf,
                                            listaConsumoPorInsumo.First.QtdeVinculadaIabc,
                                            listaConsumoPorInsumo.First.PercConsumoIabc,
                                            listaConsumoPorInsumo.First.QtdeSaldoVinculoAbc,
                                            listaConsumoPorInsumo.First.QtdeTotInsEmContratoIcf,
                                            listaConsumoPorInsumo.First.QtdeOrcadaIabc}

                End If
            End If

            ' An empty list, a Nothing list or an unknown code each yield a zero-length array,
            ' never Nothing.
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class

End Namespace
