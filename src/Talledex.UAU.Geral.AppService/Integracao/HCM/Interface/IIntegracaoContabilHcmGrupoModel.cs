using System;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// One grouping field selected for an accounting configuration, with its display order.
    /// </summary>
    public interface IIntegracaoContabilHcmGrupoModel
    {
        int Num_ichg { get; set; }
        int NumIch_ichg { get; set; }
        string Campo_ichg { get; set; }
        string DescrCampo_ichg { get; set; }
        int Ordem { get; set; }
        string UsrAlteracao_ichg { get; set; }
        DateTime DtAlteracao_ichg { get; set; }
    }
}
