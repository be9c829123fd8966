/*
 * Describes a RegistroRecebiveisParcelaContrato row over IDataBase, keyed by the int Num_rpc,
 * carrying external development and contract references, registration data, an operation type and
 * the request, response and complete payload texts.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

// Interface IRegistroRecebiveisParcelaContrato para a tabela RegistroRecebiveisParcelaContrato
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisParcelaContrato")]
    public interface IRegistroRecebiveisParcelaContrato : IDataBase
    {
        [Key]
        int Num_rpc { get; set; }
        string RefExtEmpreendimento_rpc { get; set; }
        string RefExtContrato_rpc { get; set; }
        DateTime DataCad_rpc { get; set; }
        string UserCad_rpc { get; set; }
        string TipoOperacao_rpc { get; set; }
        string PayloadBody_rpc { get; set; }
        string PayloadResponse_rpc { get; set; }
        string PayloadBodyCompleto_rpc { get; set; }
    }
}
