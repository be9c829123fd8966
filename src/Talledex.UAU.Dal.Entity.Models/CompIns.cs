/*
 * Maps to the CompIns table and gives the model value equality against any ICompIns, plus its
 * runtime type for IDataBase callers.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("CompIns")]
    public partial class CompIns : ICompIns
    {
        /// <summary>
        /// Returns true only when all nineteen listed fields match under ==. Members of other are
        /// read with no null guard, so callers must pass a non-null instance.
        /// </summary>
        public bool Equals(ICompIns other)
        {
            return Empresa_cins == other.Empresa_cins &&
                   Obra_cins == other.Obra_cins &&
                   Item_cins == other.Item_cins &&
                   Mes_cins == other.Mes_cins &&
                   Comp_cins == other.Comp_cins &&
                   Prod_cins == other.Prod_cins &&
                   Contrato_cins == other.Contrato_cins &&
                   Ins_cins == other.Ins_cins &&
                   Coef_cins == other.Coef_cins &&
                   CoefOri_cins == other.CoefOri_cins &&
                   Preco_cins == other.Preco_cins &&
                   Anexos_Cins == other.Anexos_Cins &&
                   EmpresaI_Cins == other.EmpresaI_Cins &&
                   PrecoSaldo_Cins == other.PrecoSaldo_Cins &&
                   PrecoRealizado_Cins == other.PrecoRealizado_Cins &&
                   ValorComp_cins == other.ValorComp_cins &&
                   ValorAjuste_Cins == other.ValorAjuste_Cins &&
                   ValorEstorno_Cins == other.ValorEstorno_Cins &&
                   TipoInsumo == other.TipoInsumo;
        }

        /// <summary>
        /// This is an explicit IDataBase member, which has no simple name inside the class, so the
        /// unqualified GetType call binds to Object.GetType and returns the runtime type without
        /// recursing.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
