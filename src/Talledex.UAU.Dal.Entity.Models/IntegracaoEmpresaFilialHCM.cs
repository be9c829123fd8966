/*
 * Maps to the IntegracaoEmpresaFilialHCM table as a data contract, with null-aware equality over
 * six fields and IDataBase type reporting.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("IntegracaoEmpresaFilialHCM")]
    [DataContract]
    public partial class IntegracaoEmpresaFilialHCM : IIntegracaoEmpresaFilialHCM
    {
        /// <summary>
        /// Null yields false. All six fields must match, so the same Empresa_iefh and Num_iefh
        /// paired with a different FilialHCM_iefh or EmpresaHCM_iefh is unequal.
        /// </summary>
        public bool Equals(IIntegracaoEmpresaFilialHCM other)
        {
            if (other == null)
            {
                return false;
            }

            return Empresa_iefh == other.Empresa_iefh &&
                   Num_iefh == other.Num_iefh &&
                   FilialHCM_iefh == other.FilialHCM_iefh &&
                   UsrAlteracao_iefh == other.UsrAlteracao_iefh &&
                   DtAlteracao_iefh == other.DtAlteracao_iefh &&
                   EmpresaHCM_iefh == other.EmpresaHCM_iefh;
        }

        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
