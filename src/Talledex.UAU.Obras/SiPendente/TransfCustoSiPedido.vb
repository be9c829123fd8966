' Holds an execution result and a list of ItemPedSIInfo records in two read-write properties. Each
' property is backed by a private field and has no validation.
Namespace SiPendente
    Public Class TransfCustoSiPedido
        Private ResultadoDaExecucaoValue As Talledex.UAU.Comp.ResultadoExecucao
        ''' <summary>
        ''' Nothing until assigned. The getter returns this same list reference, so changes a caller
        ''' makes to the list change this object's contents.
        ''' </summary>
        Private ListaVincSiItemPedValue As List(Of Talledex.UAU.Repositorio.ItemPedSIInfo)

        Public Property ResultadoDaExecucao As Talledex.UAU.Comp.ResultadoExecucao
            Get
                Return ResultadoDaExecucaoValue
            End Get
            Set(value As Talledex.UAU.Comp.ResultadoExecucao)
                ResultadoDaExecucaoValue = value
            End Set
        End Property

        Public Property ListaVincSiItemPed As List(Of Talledex.UAU.Repositorio.ItemPedSIInfo)
            Get
                Return ListaVincSiItemPedValue
            End Get
            Set(value As List(Of Talledex.UAU.Repositorio.ItemPedSIInfo))
                ListaVincSiItemPedValue = value
            End Set
        End Property
    End Class
End Namespace
