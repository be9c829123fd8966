/*
 * Describes a RegistroRecebiveisMutuario row over IDataBase, keyed by the int Num_rrm, tying
 * request and response payload texts and an operation type to the person number CodPes_rrm.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisMutuario")]
    public interface IRegistroRecebiveisMutuario : IDataBase
    {
        [Key]
        int Num_rrm { get; set; }
        DateTime DataCad_rrm { get; set; }
        string UserCad_rrm { get; set; }
        string TipoOperacao_rrm { get; set; }
        string PayloadBody_rrm { get; set; }
        string PayloadResponse_rrm { get; set; }
        string PayloadBodyCompleto_rrm { get; set; }
        int CodPes_rrm { get; set; }
    }
}
