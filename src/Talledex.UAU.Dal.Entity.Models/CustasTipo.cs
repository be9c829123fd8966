/*
 * Binds the model to the CustasTipo table as a data contract and reports its runtime type through
 * IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("CustasTipo")]
    [DataContract]
    public partial class CustasTipo : ICustasTipo
    {
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
