/*
 * Holds a Composicoes row keyed by its code, with NumCsf_comp as a number and CodigoServicoFiscal
 * as an object reference.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("Composicoes")]
    public class Composicoes : IComposicoes
    {
        [Key]
        [DataMember(Name = "cod_comp")]
        public string Cod_comp { get; set; }

        [DataMember(Name = "descr_comp")]
        public string Descr_comp { get; set; }

        [DataMember(Name = "unid_comp")]
        public string Unid_comp { get; set; }

        /// <summary>
        /// Nothing in this class keeps this number in step with the CodigoServicoFiscal reference.
        /// </summary>
        [DataMember(Name = "numCsf_comp")]
        public int NumCsf_comp { get; set; }

        /// <summary>
        /// This property has no DataMember, so DataContract serialization leaves it out.
        /// </summary>
        public ICodigoServicoFiscal CodigoServicoFiscal { get; set; }
    }
}
