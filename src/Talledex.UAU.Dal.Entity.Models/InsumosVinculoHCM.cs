/*
 * Maps to the InsumosVinculoHCM table as a data contract, comparing instances by value and
 * reporting the runtime type for IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("InsumosVinculoHCM")]
    public partial class InsumosVinculoHCM : IInsumosVinculoHCM
    {
        /// <summary>
        /// Null gives false. All fifteen fields must match, including DescricaoEmpresa,
        /// DescricaoObra, UsrAlteracao_ivh and DtAlteracao_ivh. So the same Num_ivh saved by
        /// another user or at another moment compares unequal.
        /// </summary>
        public bool Equals(IInsumosVinculoHCM other)
        {
            if (other == null)
            {
                return false;
            }

            return Num_ivh == other.Num_ivh &&
                   CodCifHCM_ivh == other.CodCifHCM_ivh &&
                   CodInsPL_ivh == other.CodInsPL_ivh &&
                   DtInicio_ivh == other.DtInicio_ivh &&
                   DtFim_ivh == other.DtFim_ivh &&
                   Empresa_ivh == other.Empresa_ivh &&
                   Obra_ivh == other.Obra_ivh &&
                   UsrAlteracao_ivh == other.UsrAlteracao_ivh &&
                   DtAlteracao_ivh == other.DtAlteracao_ivh &&
                   DescricaoEmpresa == other.DescricaoEmpresa &&
                   DescricaoObra == other.DescricaoObra &&
                   CodCargoHCM_ivh == other.CodCargoHCM_ivh &&
                   EstCargoHCM_ivh == other.EstCargoHCM_ivh &&
                   MesPlanejado_ivh == other.MesPlanejado_ivh &&
                   ReplanejarAutomatico_ivh == other.ReplanejarAutomatico_ivh;
        }

        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
