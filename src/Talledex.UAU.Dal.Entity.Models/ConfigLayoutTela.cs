using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Layout settings for one screen (CodTela_CfgLt) and model, per configuring user. Records are
    /// compared over all four fields.
    /// </summary>
    [Table("ConfigLayoutTela")]
    [DataContract]
    public class ConfigLayoutTela : IEquatable<IConfigLayoutTela>, IConfigLayoutTela
    {       

        /// <summary>
        /// Plain key, unlike the explicit keys on the other records here.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_CfgLt")]
        public Int64 Num_CfgLt
        {
            get; set;
        }

        [DataMember(Name = "CodTela_CfgLt")]
        public string CodTela_CfgLt
        {
            get; set;
        }

        [DataMember(Name = "Modelo_CfgLt")]
        public string Modelo_CfgLt
        {
            get; set;
        }

        [DataMember(Name = "UsrConfig_CfgLt")]
        public string UsrConfig_CfgLt
        {
            get; set;
        }


        /// <summary>
        /// Equals compares the same fields as this chain, so a new mapped property has to be added
        /// to both.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Num_CfgLt)
                .Hash(CodTela_CfgLt)
                .Hash(Modelo_CfgLt)
                .Hash(UsrConfig_CfgLt);
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as IConfigLayoutTela);
        }

        /// <summary>
        /// Returns false for null. Otherwise records match only when Num_CfgLt, CodTela_CfgLt,
        /// Modelo_CfgLt and UsrConfig_CfgLt are all equal.
        /// </summary>
        public bool Equals(IConfigLayoutTela other)
        {
            if (ReferenceEquals(other, null))
            {
                return false;
            }
            return Num_CfgLt == other.Num_CfgLt
                && CodTela_CfgLt == other.CodTela_CfgLt
                && Modelo_CfgLt == other.Modelo_CfgLt
                && UsrConfig_CfgLt == other.UsrConfig_CfgLt;
        }
        

        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
