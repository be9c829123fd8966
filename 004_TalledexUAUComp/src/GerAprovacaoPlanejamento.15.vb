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

End Class
