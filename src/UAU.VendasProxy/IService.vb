' Contract for waiting until a service finishes and for obtaining an IPersistence from
' ConexaoCompartilhada.
Imports Talledex.UAU.Fiscal.AppServices.Connection

#Region "Interface"

Public Interface IService

    Sub AguardarTerminoServico()

    Function ConexaoCompartilhada() As IPersistence

End Interface
#End Region
