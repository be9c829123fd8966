/*
 * Holds one row of the UnidInsumoGeral table as a plain set of settable properties, each
 * serialized under a DataContract member name equal to its own name. It overrides neither Equals
 * nor GetHashCode, so two instances compare by reference, not by their column values.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("UnidInsumoGeral")]
    public class UnidInsumoGeral : IUnidInsumoGeral
    {
        /// <summary>
        /// Only CodIns_UnIns is marked Key here; CodUn_UnIns carries no Key attribute.
        /// </summary>
        [Key]
        [DataMember(Name = "CodIns_UnIns")]
        public String CodIns_UnIns
        {
            get; set;
        }

        [DataMember(Name = "CodUn_UnIns")]
        public String CodUn_UnIns
        {
            get; set;
        }

        [DataMember(Name = "Padrao_UnIns")]
        public Byte Padrao_UnIns
        {
            get; set;
        }

        [DataMember(Name = "UsrCad_UnIns")]
        public String UsrCad_UnIns
        {
            get; set;
        }

        [DataMember(Name = "DataCad_UnIns")]
        public DateTime DataCad_UnIns
        {
            get; set;
        }

        [DataMember(Name = "AtInat_UnIns")]
        public Byte AtInat_UnIns
        {
            get; set;
        }

    }
}
