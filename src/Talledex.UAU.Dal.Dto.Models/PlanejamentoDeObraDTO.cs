/*
 * Holds one planning record linking CodCifHCM_ivh to CodInsPL_ivh over a start date and an
 * optional end date, with company and work descriptions, and compares two records by value.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
namespace Talledex.UAU.Dal.Dto.Models
{
    public class PlanejamentoDeObraDTO : IPlanejamentoDeObraDTO
    {
        public virtual Int32 Num_ivh { get; set; }
        public virtual Int16 CodCifHCM_ivh { get; set; }
        public virtual String CodInsPL_ivh { get; set; }
        public virtual DateTime DtInicio_ivh { get; set; }
        public virtual DateTime? DtFim_ivh { get; set; }
        public virtual Int16? Empresa_ivh { get; set; }
        public virtual String Desc_emp { get; set; }
        public virtual String Obra_ivh { get; set; }
        public virtual String descr_obr { get; set; }
        public virtual DateTime DtAlteracao_ivh { get; set; }
        public virtual String UsrAlteracao_ivh { get; set; }
        public bool Equals(IPlanejamentoDeObraDTO other)
        {
            if (other == null)
            {
                return false;
            }

            // All eleven properties are compared, descriptions included, so the same ids with a
            // different Desc_emp or descr_obr are unequal. Null DtFim_ivh or Empresa_ivh values
            // match each other, and strings compare ordinally. GetHashCode is not overridden, so
            // hash-based collections still use reference identity.
            if (this.Num_ivh == other.Num_ivh &&
               this.CodCifHCM_ivh == other.CodCifHCM_ivh &&
               this.CodInsPL_ivh == other.CodInsPL_ivh &&
               this.DtInicio_ivh == other.DtInicio_ivh &&
               this.DtFim_ivh == other.DtFim_ivh &&
               this.Empresa_ivh == other.Empresa_ivh &&
               this.Desc_emp == other.Desc_emp &&
               this.Obra_ivh == other.Obra_ivh &&
               this.descr_obr == other.descr_obr &&
               this.DtAlteracao_ivh == other.DtAlteracao_ivh &&
               this.UsrAlteracao_ivh == other.UsrAlteracao_ivh)
            {
                return true;
            }

            return false;
        }
    }
}
