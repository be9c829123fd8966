/*
 * Describes a row of people data keyed by Cod_pes, with no Table attribute and without extending
 * IDataBase. Among the value types only Tipo_pes, Dtcad_pes and Dtnasc_pes are nullable. Every
 * other byte, int, bool or DateTime column reads as 0, false or DateTime.MinValue when unset.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Interface para a tabela Pessoas
    /// </summary>
    public interface IPessoas
    {
        [Key]
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        Byte? Tipo_pes { get; set; }
        string Cpf_pes { get; set; }
        DateTime? Dtcad_pes { get; set; }
        DateTime? Dtnasc_pes { get; set; }
        Byte IntExt_pes { get; set; }
        string UsrCad_pes { get; set; }
        string UsrAlt_pes { get; set; }
        Byte Status_pes { get; set; }
        string Tratamento_pes { get; set; }
        string Email_pes { get; set; }
        string EndWWW_pes { get; set; }
        string Matricula_Pes { get; set; }
        /// <summary>
        /// AtInat_pes is a Byte here, while the matching flag in IPessoaChavePix is a bool.
        /// </summary>
        Byte AtInat_pes { get; set; }
        DateTime DataAlt_pes { get; set; }
        string NomeFant_Pes { get; set; }
        Byte Anexos_pes { get; set; }
        string InscrMunic_pes { get; set; }
        string Inscrest_pes { get; set; }
        string Login_pes { get; set; }
        string Senha_pes { get; set; }
        string CNAE_pes { get; set; }
        DateTime DataCadPortal_pes { get; set; }
        Boolean CadastradoPrefeituraGyn_pes { get; set; }
        Boolean HabilitadoRiscoSacado_pes { get; set; }
        string CEI_Pes { get; set; }
        int IntegradoEDI_pes { get; set; }
        int BloqueioLgpd_Pes { get; set; }
    }
}
