/*
 * Maps a row of the PesEndereco table to plain text, byte and int properties, each a DataMember
 * under its own name. It holds data only. No Equals or GetHashCode is defined, so instances
 * compare by reference, and no code here validates or fills any field.
 */
#pragma warning disable 1591

namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Entity.Models;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System.Runtime.Serialization;
    using Talledex.UAU.Dal.Dapper.Attributes;

    [DataContract]
    [Table("PesEndereco")]
    public class PesEndereco : IPesEndereco
    {
        /// <summary>
        /// This is the only property marked Key; Tipo_pend and all the others carry no key
        /// attribute.
        /// </summary>
        [Key]
        [DataMember(Name = "CodPes_pend")]
        public int CodPes_pend { get; set; }

        [DataMember(Name = "Tipo_pend")]
        public byte Tipo_pend { get; set; }

        [DataMember(Name = "Endereco_pend")]
        public string Endereco_pend { get; set; }

        [DataMember(Name = "Bairro_pend")]
        public string Bairro_pend { get; set; }

        [DataMember(Name = "Cidade_pend")]
        public string Cidade_pend { get; set; }

        [DataMember(Name = "UF_pend")]
        public string UF_pend { get; set; }

        /// <summary>
        /// CEP_pend and NumEnd_pend are strings, so their contents are kept exactly as given,
        /// leading zeros and letters included.
        /// </summary>
        [DataMember(Name = "CEP_pend")]
        public string CEP_pend { get; set; }

        [DataMember(Name = "NumEnd_pend")]
        public string NumEnd_pend { get; set; }

        [DataMember(Name = "ComplEndereco_pend")]
        public string ComplEndereco_pend { get; set; }

        [DataMember(Name = "ReferEnd_pend")]
        public string ReferEnd_pend { get; set; }

        [DataMember(Name = "Proprio_pend")]
        public byte Proprio_pend { get; set; }

        [DataMember(Name = "NumCid_pend")]
        public int NumCid_pend { get; set; }

        [DataMember(Name = "NumBrr_pend")]
        public int NumBrr_pend { get; set; }

        [DataMember(Name = "NumLogr_pend")]
        public int NumLogr_pend { get; set; }

        [DataMember(Name = "CodEmp_pend")]
        public int CodEmp_pend { get; set; }

        [DataMember(Name = "NomeEmp_pend")]
        public string NomeEmp_pend { get; set; }

        [DataMember(Name = "TipoEndEmp_pend")]
        public byte TipoEndEmp_pend { get; set; }
    }
}
