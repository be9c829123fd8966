using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IIntegracaoEmpresaFilialHCM, as the table holds them.
    /// </summary>
    public partial class IntegracaoEmpresaFilialHCM
    {
        [DataMember(Name = "Num_iefh")]
        [Key]
        public int Num_iefh { get; set; }

        [DataMember(Name = "Empresa_iefh")]
        public int Empresa_iefh { get; set; }

        [DataMember(Name = "DescricaoEmpresa")]
        public string DescricaoEmpresa { get; set; }

        [DataMember(Name = "EmpresaHCM_iefh")]
        public int? EmpresaHCM_iefh { get; set; }

        [DataMember(Name = "FilialHCM_iefh")]
        public int? FilialHCM_iefh { get; set; }

        [DataMember(Name = "DtAlteracao_iefh")]
        public DateTime DtAlteracao_iefh { get; set; }

        [DataMember(Name = "UsrAlteracao_iefh")]
        public string UsrAlteracao_iefh { get; set; }
    }
}
