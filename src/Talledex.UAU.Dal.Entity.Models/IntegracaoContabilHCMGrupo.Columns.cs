using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IIntegracaoContabilHCMGrupo, as the table holds them.
    /// </summary>
    public partial class IntegracaoContabilHCMGrupo
    {
        [DataMember(Name = "Num_ichg")]
        [Key]
        public int Num_ichg { get; set; }

        [DataMember(Name = "NumIch_ichg")]
        public int NumIch_ichg { get; set; }

        [DataMember(Name = "Campo_ichg")]
        public string Campo_ichg { get; set; }

        [DataMember(Name = "DescrCampo_ichg")]
        public string DescrCampo_ichg { get; set; }

        [DataMember(Name = "UsrAlteracao_ichg")]
        public string UsrAlteracao_ichg { get; set; }

        [DataMember(Name = "DtAlteracao_ichg")]
        public DateTime DtAlteracao_ichg { get; set; }
    }
}
