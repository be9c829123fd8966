/*
 * Part of the Dapper-mapped entity for table IntegracaoWebserviceHCM, adding the IDataBase type
 * lookup and value equality. Seven fields are checked one at a time, with an early false on the
 * first difference.
 */
using Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Classe que representa a tabela [IntegracaoWebserviceHCM] no Banco de Dados
    /// </summary>
    [Table("IntegracaoWebserviceHCM")]
    [DataContract]
    public partial class IntegracaoWebserviceHCM : IIntegracaoWebserviceHCM, IDataBase, IEquatable<IIntegracaoWebserviceHCM>
    {
        #region IDataBase
        Type IDataBase.GetType()
        {
            // This call binds to object.GetType, not back to the explicit interface method, so the
            // runtime type is returned without recursion.
            return this.GetType();
        }
        #endregion
        #region IEquatable
        /// <summary>
        /// Matches against any IIntegracaoWebserviceHCM implementation by field values, including
        /// the stored credentials and the audit fields.
        /// </summary>
        public bool Equals(IIntegracaoWebserviceHCM other)
        {
            if (other == null)
                return false;

            if (Num_iwh != other.Num_iwh)
                return false;

            if (UrlWebService_iwh != other.UrlWebService_iwh)
                return false;

            if (UsrAlteracao_iwh != other.UsrAlteracao_iwh)
                return false;

            if (SenhaHCM_iwh != other.SenhaHCM_iwh)
                return false;

            if (IDIntegracao_iwh != other.IDIntegracao_iwh)
                return false;

            if (DtAlteracao_iwh != other.DtAlteracao_iwh)
                return false;

            if (UsuarioHCM_iwh != other.UsuarioHCM_iwh)
                return false;


            // Reached only when all seven compared fields are equal.
            return true;
        }
        #endregion
    }
}
