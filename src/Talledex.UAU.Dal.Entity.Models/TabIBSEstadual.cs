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
    /// Classe que representa a tabela [TabIBSEstadual] no Banco de Dados
    /// </summary>
    [Table("TabIBSEstadual")]
    [DataContract]
    public partial class TabIBSEstadual:ITabIBSEstadual, IDataBase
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
