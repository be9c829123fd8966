/*
 * Holds one mapping from a company id to optional HCM company and branch numbers, along with the
 * alteration date and user, and compares two mappings by value.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class IntegracaoEmpresaFilialHCMDto : IIntegracaoEmpresaFilialHCMDto
    {
        public virtual Int32 Num_iefh { get; set; }
        public virtual Int32 IdEmpresa { get; set; }
        public virtual String DescricaoEmpresa { get; set; }
        public virtual Int32? EmpresaHCM_iefh { get; set; }
        public virtual Int32? FilialHCM_iefh { get; set; }
        public virtual DateTime DtAlteracao_iefh { get; set; }
        public virtual String UsrAlteracao_iefh { get; set; }

        public bool Equals(IIntegracaoEmpresaFilialHCMDto other)
        {
            if (other == null)
            {
                return false;
            }
            // DescricaoEmpresa is not compared, so records differing only in that text are equal.
            // Two null HCM ids match, and DateTime == compares ticks only. Object.Equals and
            // GetHashCode keep their reference-based defaults.
            if (this.IdEmpresa == other.IdEmpresa &&
               this.Num_iefh == other.Num_iefh &&
               this.FilialHCM_iefh == other.FilialHCM_iefh &&
               this.UsrAlteracao_iefh == other.UsrAlteracao_iefh &&
               this.DtAlteracao_iefh == other.DtAlteracao_iefh &&
               this.EmpresaHCM_iefh == other.EmpresaHCM_iefh)
            {
                return true;
            }

            return false;
        }
    }
}
