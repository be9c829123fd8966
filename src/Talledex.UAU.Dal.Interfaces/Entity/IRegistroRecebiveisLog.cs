/*
 * Describes a log row of RegistroRecebiveisLog over IDataBase, keyed by a long Num_rrl, recording
 * generation and transmission of a payload, the response, a failure reason and an event
 * identifier.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/* Interface para a manutenção na tabela RegistroRecebiveisLog*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisLog")]
    public interface IRegistroRecebiveisLog : IDataBase
    {
        /// <summary>
        /// The key is a long here, while most RegistroRecebiveis entities in this namespace use int
        /// keys.
        /// </summary>
        [Key]
        long Num_rrl {get;set;}
        string RefExtEmpreendimento_rrl { get; set; }
        byte Categoria_rrl { get; set; }
        byte Tipo_rrl { get; set; }
        byte Status_rrl { get; set; }
        DateTime DataGeracao_rrl { get; set; }
        string UsrGeracao_rrl { get; set; }
        /// <summary>
        /// DataTransmissao_rrl is nullable while DataGeracao_rrl is not, so a row can be generated
        /// before any transmission date exists.
        /// </summary>
        DateTime? DataTransmissao_rrl { get; set; }
        string UsrTransmissao_rrl { get; set; }
        string MotivoFalha_rrl { get; set; }
        string PayloadBody_rrl { get; set; }
        string PayloadResponse_rrl  { get; set; }
        int IdentificadorEvento_rrl  { get; set; }
    }
}
