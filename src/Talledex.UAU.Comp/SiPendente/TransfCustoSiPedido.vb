' Holds a ResultadoExecucao value and a list of ItemPedSIInfo items as two read-write properties,
' with no logic beyond storing and returning them.
Imports Talledex.UAU.Repositorio

Namespace SiPendente
    Public Class TransfCustoSiPedido
        Private ResultadoDaExecucaoValue As ResultadoExecucao
        ''' <summary>
        ''' This field stays Nothing until the setter runs, and the setter keeps the caller's list
        ''' reference, so later changes to that list show through the property.
        ''' </summary>
        Private ListaVincSiItemPedValue As List(Of ItemPedSIInfo)

        Public Property ResultadoDaExecucao As ResultadoExecucao
            Get
                Return ResultadoDaExecucaoValue
            End Get
            Set(value As ResultadoExecucao)
                ResultadoDaExecucaoValue = value
            End Set
        End Property

        Public Property ListaVincSiItemPed As List(Of ItemPedSIInfo)
            Get
                Return ListaVincSiItemPedValue
            End Get
            Set(value As List(Of ItemPedSIInfo))
                ListaVincSiItemPedValue = value
            End Set
        End Property
    End Class
End Namespace
