using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IIntegracaoWebserviceHCM, as the table holds them.
    /// </summary>
    public partial class IntegracaoWebserviceHCM
    {
        [DataMember(Name = "Num_iwh")]
        [Key]
        public int Num_iwh { get; set; }

        [DataMember(Name = "UrlWebService_iwh")]
        public string UrlWebService_iwh { get; set; }

        [DataMember(Name = "UsuarioHCM_iwh")]
        public string UsuarioHCM_iwh { get; set; }

        [DataMember(Name = "SenhaHCM_iwh")]
        public string SenhaHCM_iwh { get; set; }

        [DataMember(Name = "IDIntegracao_iwh")]
        public string IDIntegracao_iwh { get; set; }

        [DataMember(Name = "UsrAlteracao_iwh")]
        public string UsrAlteracao_iwh { get; set; }

        [DataMember(Name = "DtAlteracao_iwh")]
        public DateTime DtAlteracao_iwh { get; set; }
    }
}
