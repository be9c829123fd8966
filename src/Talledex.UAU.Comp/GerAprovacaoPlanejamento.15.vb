Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports UAUADODB
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Interfaces
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.Dal.Contracts
Imports MimeKit

Partial Public Class GerAprovacaoPlanejamento

    ''' <summary>
    ''' Codes are explicit, not sequential; integers other than 1 or 15 convert without error to
    ''' unnamed values.
    ''' </summary>
    Enum origemSolicPlanejamento
        AcrescParcProc = 15
        FechamentoCompra = 1
    End Enum

    ''' <summary>
    ''' Where a planning approval request is raised from, as stored in Origem_sap: a purchase
    ''' closing (quotation) is 1, an addition to a payment process instalment is 15.
    ''' </summary>
    Enum OrigemProcesso
        Cotacao = 1
        EntradaPorConsulta = 15
    End Enum

    ''' <summary>
    ''' StatusAprovacao_sap of a request: 0 while it waits for approval.
    ''' </summary>
    Enum TipoStatusAprovacao
        Pendente = 0
    End Enum

End Class
