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
    /// Classe que representa a tabela [TabIBSMunicipal] no Banco de Dados
    /// </summary>
    [Table("TabIBSMunicipal")]
    [DataContract]
    public partial class TabIBSMunicipal: ITabIBSMunicipal, IDataBase
    {
        #region IDataBase
        /// <summary>
        /// Explicit implementation, so the call inside binds to object.GetType and returns the
        /// instance's runtime type.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
        #endregion
    }
}
