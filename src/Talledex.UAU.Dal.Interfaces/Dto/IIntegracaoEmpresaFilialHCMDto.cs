/*
 * Maps one company to an HCM company and filial, with alteration date and user.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IIntegracaoEmpresaFilialHCMDto
    {
        Int32 Num_iefh { get; set; }
        Int32 IdEmpresa { get; set; }
        string DescricaoEmpresa { get; set; }
        /// <summary>
        /// EmpresaHCM_iefh and FilialHCM_iefh are nullable, so a company can exist here without HCM
        /// values.
        /// </summary>
        Int32? EmpresaHCM_iefh { get; set; }
        Int32? FilialHCM_iefh { get; set; }
        DateTime DtAlteracao_iefh { get; set; }
        string UsrAlteracao_iefh { get; set; }
    }
}
