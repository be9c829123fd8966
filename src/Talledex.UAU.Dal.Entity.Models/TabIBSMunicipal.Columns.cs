using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of ITabIBSMunicipal, as the table holds them.
    /// </summary>
    public partial class TabIBSMunicipal
    {
        [DataMember(Name = "Num_tibsm")]
        [Key]
        public int Num_tibsm { get; set; }

        [DataMember(Name = "DataInicio_tibsm")]
        public DateTime DataInicio_tibsm { get; set; }

        [DataMember(Name = "Aliquota_tibsm")]
        public decimal Aliquota_tibsm { get; set; }

        [DataMember(Name = "NumCid_tibsm")]
        public int NumCid_tibsm { get; set; }

        [DataMember(Name = "DataCad_tibsm")]
        public DateTime DataCad_tibsm { get; set; }

        [DataMember(Name = "UsrCad_tibsm")]
        public string UsrCad_tibsm { get; set; }
    }
}
