/*
 * Maps to the IntegracaoContabilHCMGrupo table as a data contract, with null-aware equality over
 * six fields and IDataBase type reporting.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("IntegracaoContabilHCMGrupo")]
    [DataContract]
    public partial class IntegracaoContabilHCMGrupo : IIntegracaoContabilHCMGrupo
    {
        /// <summary>
        /// Null yields false. Num_ichg, NumIch_ichg, the Campo and DescrCampo fields, and the
        /// UsrAlteracao and DtAlteracao fields must all match for equality.
        /// </summary>
        public bool Equals(IIntegracaoContabilHCMGrupo other)
        {
            if (other == null)
            {
                return false;
            }

            return Num_ichg == other.Num_ichg &&
                   NumIch_ichg == other.NumIch_ichg &&
                   Campo_ichg == other.Campo_ichg &&
                   DescrCampo_ichg == other.DescrCampo_ichg &&
                   UsrAlteracao_ichg == other.UsrAlteracao_ichg &&
                   DtAlteracao_ichg == other.DtAlteracao_ichg;
        }

        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
