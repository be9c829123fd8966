/*
 * Describes a RegistroRecebiveisQuadraTorre row over IDataBase, keyed by a long Num_rrqt, with
 * registration data, an operation type, payload texts and a long number plus external reference of
 * the development.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/**
 * Interface IRegistroRecebiveisQuadraTorre para a tabela RegistroRecebiveisQuadraTorre
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisQuadraTorre")]
    public interface IRegistroRecebiveisQuadraTorre : IDataBase
    {
        [Key]
        long Num_rrqt { get; set; }
        DateTime DataCad_rrqt { get; set; }
        string UsrCad_rrqt { get; set; }
        string PayloadBody_rrqt { get; set; }
        string PayloadResponse_rrqt { get; set; }
        string TipoOperacao_rrqt { get; set; }
        /// <summary>
        /// A long, matching the width of the Num_rrqt key rather than the int used by most
        /// reference fields in these entities.
        /// </summary>
        long NumQTEmpreendimento_rrqt { get; set; }
        string RefExtEmpreendimento_rrqt { get; set; }
        string PayloadBodyCompleto_rrpt { get; set; }
    }
}
