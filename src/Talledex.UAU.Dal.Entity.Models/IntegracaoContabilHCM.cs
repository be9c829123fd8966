/*
 * Maps to the IntegracaoContabilHCM table as a data contract, with null-aware equality over seven
 * fields and IDataBase type reporting.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("IntegracaoContabilHCM")]
    [DataContract]
    public partial class IntegracaoContabilHCM : IIntegracaoContabilHCM
    {
        /// <summary>
        /// Null yields false. Every field must match, so two rows with the same Num_ich that differ
        /// only in DtAlteracao_ich or UsrAlteracao_ich are unequal.
        /// </summary>
        public bool Equals(IIntegracaoContabilHCM other)
        {
            if (other == null)
            {
                return false;
            }

            return Num_ich == other.Num_ich &&
                   Empresa_ich == other.Empresa_ich &&
                   DtInicio_ich == other.DtInicio_ich &&
                   DtFim_ich == other.DtFim_ich &&
                   UsrAlteracao_ich == other.UsrAlteracao_ich &&
                   DtAlteracao_ich == other.DtAlteracao_ich &&
                   ContaReduzida_ich == other.ContaReduzida_ich;
        }

        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
