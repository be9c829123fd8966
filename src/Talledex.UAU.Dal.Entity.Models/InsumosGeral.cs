/*
 * Maps to the InsumosGeral table as a data contract, with null-aware value equality over ten
 * fields and runtime-type reporting for IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("InsumosGeral")]
    public partial class InsumosGeral : IInsumosGeral
    {
        /// <summary>
        /// A null argument yields false instead of throwing. Otherwise every one of the ten
        /// compared fields must match, so a different Preco_ins alone makes two otherwise identical
        /// records unequal.
        /// </summary>
        public bool Equals(IInsumosGeral other)
        {
            if (other == null)
            {
                return false;
            }

            return Cod_ins == other.Cod_ins &&
                   Descr_ins == other.Descr_ins &&
                   Unidade == other.Unidade &&
                   Unid_ins == other.Unid_ins &&
                   Tipo_ins == other.Tipo_ins &&
                   AtInat_ins == other.AtInat_ins &&
                   Conf_ins == other.Conf_ins &&
                   Preco_ins == other.Preco_ins &&
                   G1G2_ins == other.G1G2_ins &&
                   CategMovFin_ins == other.CategMovFin_ins;
        }

        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
