/*
 * Holds one row of the Pessoas table as a data contract with one [Key]-marked property, Cod_pes.
 * It defines no methods, so equality and hashing are those of object, which means reference
 * identity.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using System;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// With no Equals or GetHashCode override, two instances loaded for the same Cod_pes are
    /// unequal in a HashSet, a Dictionary key or Distinct.
    /// </summary>
    [DataContract]
    [Table("Pessoas")]
    public class Pessoas : IPessoas
    {
        /// <summary>
        /// Several DataMember names differ from their property names only by case, such as cod_pes
        /// against Cod_pes. A DataContractSerializer matches names case-sensitively, so the
        /// serialized form uses the lower-case spelling.
        /// </summary>
        [Key]
        [DataMember(Name = "cod_pes")]
        public Int32 Cod_pes { get; set; }
        [DataMember(Name = "nome_pes")]
        public String Nome_pes { get; set; }
        /// <summary>
        /// Tipo_pes is nullable while IntExt_pes, Status_pes and AtInat_pes are plain Byte, which
        /// reads as 0 when unset.
        /// </summary>
        [DataMember(Name = "tipo_pes")]
        public Byte? Tipo_pes { get; set; }
        [DataMember(Name = "cpf_pes")]
        public String Cpf_pes { get; set; }
        [DataMember(Name = "dtcad_pes")]
        public DateTime? Dtcad_pes { get; set; }
        [DataMember(Name = "dtnasc_pes")]
        public DateTime? Dtnasc_pes { get; set; }
        [DataMember(Name = "IntExt_pes")]
        public Byte IntExt_pes { get; set; }
        [DataMember(Name = "UsrCad_pes")]
        public String UsrCad_pes { get; set; }
        [DataMember(Name = "UsrAlt_pes")]
        public String UsrAlt_pes { get; set; }
        [DataMember(Name = "Status_pes")]
        public Byte Status_pes { get; set; }
        [DataMember(Name = "Tratamento_pes")]
        public String Tratamento_pes { get; set; }
        [DataMember(Name = "Email_pes")]
        public String Email_pes { get; set; }
        [DataMember(Name = "EndWWW_pes")]
        public String EndWWW_pes { get; set; }
        [DataMember(Name = "Matricula_Pes")]
        public String Matricula_Pes { get; set; }
        [DataMember(Name = "AtInat_pes")]
        public Byte AtInat_pes { get; set; }
        /// <summary>
        /// DataAlt_pes is a non-nullable DateTime, unlike Dtcad_pes, so an unset instance holds
        /// DateTime.MinValue rather than null.
        /// </summary>
        [DataMember(Name = "DataAlt_pes")]
        public DateTime DataAlt_pes { get; set; }
        [DataMember(Name = "NomeFant_Pes")]
        public String NomeFant_Pes { get; set; }
        [DataMember(Name = "Anexos_pes")]
        public Byte Anexos_pes { get; set; }
        [DataMember(Name = "InscrMunic_pes")]
        public String InscrMunic_pes { get; set; }
        [DataMember(Name = "Inscrest_pes")]
        public String Inscrest_pes { get; set; }
        [DataMember(Name = "Login_pes")]
        public String Login_pes { get; set; }
        [DataMember(Name = "Senha_pes")]
        public String Senha_pes { get; set; }
        [DataMember(Name = "CNAE_pes")]
        public String CNAE_pes { get; set; }
        /// <summary>
        /// DataCadPortal_pes is non-nullable as well and likewise defaults to DateTime.MinValue.
        /// </summary>
        [DataMember(Name = "DataCadPortal_pes")]
        public DateTime DataCadPortal_pes { get; set; }
        [DataMember(Name = "CadastradoPrefeituraGyn_pes")]
        public Boolean CadastradoPrefeituraGyn_pes { get; set; }
        [DataMember(Name = "HabilitadoRiscoSacado_pes")]
        public Boolean HabilitadoRiscoSacado_pes { get; set; }
        [DataMember(Name = "CEI_Pes")]
        public String CEI_Pes { get; set; }
        [DataMember(Name = "IntegradoEDI_pes")]
        public Int32 IntegradoEDI_pes { get; set; }
        [DataMember(Name = "BloqueioLgpd_Pes")]
        public Int32 BloqueioLgpd_Pes { get; set; }
    }
}
