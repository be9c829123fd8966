' Declares three enumerations inside the partial GerControleFisicoOrcamento class, and holds no
' methods or state.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.CalculoParcelasService
Imports Talledex.UAU.Obras.NotasFiscaisModule
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Obras.CurvaABCmod.Classes
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Obras.PlanejamentoMod.Classes
Imports Talledex.UAU.Obras.GerControleFisicoOrcamentoHelper
Imports Talledex.UAU.Dal.Request
Imports Talledex.UAU.Fiscal

Partial Public Class GerControleFisicoOrcamento

   ''' <summary>
   ''' Private to the class, and financeiro takes 1 by implicit increment after fisico.
   ''' </summary>
   Private Enum enmTipoControle
      fisico = 0
      financeiro
   End Enum

   ''' <summary>
   ''' SemFiltro is 0, so it is the default for an unassigned variable of this type.
   ''' </summary>
   Public Enum enmFiltroAssistPedido
      SemFiltro
      categoria
      servico
   End Enum

   ''' <summary>
   ''' Values run from 0 to 4 in declaration order, so reordering members shifts them.
   ''' </summary>
   Public Enum enmTipoValidacaoLFF
      pedido
      requisicao
      pagamento
      integracao
      contrato
   End Enum

End Class
