using System;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Company of the ERP and the HR company/branch codes it maps to.
    /// </summary>
    public interface IIntegracaoEmpresaFilialHCMModel
    {
        int Num_iefh { get; set; }
        int? IdEmpresa { get; set; }
        string DescricaoEmpresa { get; set; }
        int? EmpresaHCM_iefh { get; set; }
        int? FilialHCM_iefh { get; set; }
        DateTime DtAlteracao_iefh { get; set; }
        string UsrAlteracao_iefh { get; set; }
    }
}
