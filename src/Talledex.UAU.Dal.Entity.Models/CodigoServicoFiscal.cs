/*
 * Holds a CodigoServicoFiscal row keyed by Num_csf, with a code and a description. It has no
 * equality override.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("CodigoServicoFiscal")]
    public class CodigoServicoFiscal : ICodigoServicoFiscal
    {        
        [Key]
        [DataMember(Name = "Num_csf")]
        public int Num_csf { get; set; }

        /// <summary>
        /// The serialized name starts with a lowercase letter, so it differs in case from the
        /// property name; the same holds for descr_csf.
        /// </summary>
        [DataMember(Name = "codigoCsrf_csf")]
        public string CodigoCsrf_csf { get; set; }

        [DataMember(Name = "descr_csf")]
        public string Descr_csf { get; set; }
    }
}
