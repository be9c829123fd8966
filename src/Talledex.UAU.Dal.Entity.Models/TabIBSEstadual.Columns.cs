using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of ITabIBSEstadual, as the table holds them.
    /// </summary>
    public partial class TabIBSEstadual
    {
        [DataMember(Name = "Num_tibse")]
        [Key]
        public int Num_tibse { get; set; }

        [DataMember(Name = "DataInicio_tibse")]
        public DateTime DataInicio_tibse { get; set; }

        [DataMember(Name = "Aliquota_tibse")]
        public decimal Aliquota_tibse { get; set; }

        [DataMember(Name = "CodNacaoUF_tibse")]
        public string CodNacaoUF_tibse { get; set; }

        [DataMember(Name = "DescUF_tibse")]
        public string DescUF_tibse { get; set; }

        [DataMember(Name = "DataCad_tibse")]
        public DateTime DataCad_tibse { get; set; }

        [DataMember(Name = "UsrCad_tibse")]
        public string UsrCad_tibse { get; set; }
    }
}
