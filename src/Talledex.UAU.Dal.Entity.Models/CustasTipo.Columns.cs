using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of ICustasTipo, as the table holds them.
    /// </summary>
    public partial class CustasTipo
    {
        [DataMember(Name = "Num_Ctp")]
        [ExplicitKey]
        public int Num_Ctp { get; set; }

        [DataMember(Name = "Descr_Ctp")]
        public string Descr_Ctp { get; set; }

        [DataMember(Name = "DataCad_Ctp")]
        public DateTime DataCad_Ctp { get; set; }

        [DataMember(Name = "UsrCad_Ctp")]
        public string UsrCad_Ctp { get; set; }

        [DataMember(Name = "CobrarTxAdm_Ctp")]
        public byte CobrarTxAdm_Ctp { get; set; }

        [DataMember(Name = "CobrarJuros_Ctp")]
        public byte CobrarJuros_Ctp { get; set; }

        [DataMember(Name = "CobrarMulta_Ctp")]
        public byte CobrarMulta_Ctp { get; set; }

        [DataMember(Name = "CobrarImposto_Ctp")]
        public byte CobrarImposto_Ctp { get; set; }

        [DataMember(Name = "AtInat_Ctp")]
        public byte AtInat_Ctp { get; set; }

        [DataMember(Name = "CobrarCorrecao_Ctp")]
        public byte CobrarCorrecao_Ctp { get; set; }

        [DataMember(Name = "CobrarCPMF_Ctp")]
        public byte CobrarCPMF_Ctp { get; set; }

        [DataMember(Name = "RepassarLocador_Ctp")]
        public byte RepassarLocador_Ctp { get; set; }
    }
}
