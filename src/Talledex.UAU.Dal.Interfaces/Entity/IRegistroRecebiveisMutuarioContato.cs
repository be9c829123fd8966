/*
 * Describes a RegistroRecebiveisMutuarioContato row over IDataBase, keyed by the int Num_rrmc,
 * holding a person number, an external contact reference, registration data, an operation type and
 * the request and response payload texts.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/* Interface para a tabela RegistroRecebiveisMutuarioContato*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisMutuarioContato")]
    public interface IRegistroRecebiveisMutuarioContato : IDataBase
    {
        [Key]
        int Num_rrmc { get; set; }
        string TipoOperacao_rrmc { get; set; }
        DateTime DataCad_rrmc { get; set; }
        string UserCad_rrmc { get; set; }
        int CodPes_rrmc { get; set; }
        string RefExtContato_rrmc { get; set; }
        string PayloadBody_rrmc { get; set; }
        string PayloadResponse_rrmc { get; set; }
    }
}
