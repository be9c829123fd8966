using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IIntegracaoContabilHCM, as the table holds them.
    /// </summary>
    public partial class IntegracaoContabilHCM
    {
        [DataMember(Name = "Num_ich")]
        [Key]
        public int Num_ich { get; set; }

        [DataMember(Name = "Empresa_ich")]
        public short Empresa_ich { get; set; }

        [DataMember(Name = "DescrEmpresa_ich")]
        public string DescrEmpresa_ich { get; set; }

        [DataMember(Name = "DtInicio_ich")]
        public DateTime DtInicio_ich { get; set; }

        [DataMember(Name = "DtFim_ich")]
        public DateTime? DtFim_ich { get; set; }

        [DataMember(Name = "UsrAlteracao_ich")]
        public string UsrAlteracao_ich { get; set; }

        [DataMember(Name = "DtAlteracao_ich")]
        public DateTime DtAlteracao_ich { get; set; }

        [DataMember(Name = "ContaReduzida_ich")]
        public bool ContaReduzida_ich { get; set; }
    }
}
