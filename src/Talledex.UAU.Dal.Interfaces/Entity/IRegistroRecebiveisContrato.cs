/*
 * Records a RegistroRecebiveisContrato row keyed by Num_rrc. It stores external references, an
 * operation type and body, response and complete-body payload strings, tied to Empresa_rrc,
 * Obra_rrc, NumVenda_rrc and NumVendaHist_rrc.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisContrato")]
    public interface IRegistroRecebiveisContrato : IDataBase
    {
        [Key]
        int Num_rrc { get; set; }
        string RefExtEmpreendimento_rrc { get; set; }
        string RefExtContrato_rrc { get; set; }
        DateTime DataCad_rrc { get; set; }
        string UserCad_rrc { get; set; }
        string TipoOperacao_rrc { get; set; }
        string PayloadBody_rrc { get; set; }
        string PayloadResponse_rrc { get; set; }
        string PayloadBodyCompleto_rrc { get; set; }
        /// <summary>
        /// Empresa_rrc is an int here, while IRecebidas and others hold the company as Int16.
        /// </summary>
        int Empresa_rrc { get; set; }
        string Obra_rrc { get; set; }
        int NumVenda_rrc { get; set; }
        int NumVendaHist_rrc { get; set; }
    }
}
