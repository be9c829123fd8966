/*
 * Describes a RegistroRecebiveisVinculoContratoMutuario row over IDataBase, keyed by the int
 * Num_rrvcm, linking a person number to external development and contract references along with
 * registration data and payload texts.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/* Interface para a tabela RegistroRecebiveisVinculoContratoMutuario*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisVinculoContratoMutuario")]
    public interface IRegistroRecebiveisVinculoContratoMutuario : IDataBase
    {
        [Key]
        int Num_rrvcm { get; set; }
        DateTime DataCad_rrvcm { get; set; }
        string UserCad_rrvcm { get; set; }
        int CodPes_rrvcm { get; set; }
        string RefExtEmpreendimento_rrvcm { get; set; }
        string RefExtContrato_rrvcm { get; set; }
        string PayloadBody_rrvcm { get; set; }
        string PayloadResponse_rrvcm { get; set; }
    }
}
