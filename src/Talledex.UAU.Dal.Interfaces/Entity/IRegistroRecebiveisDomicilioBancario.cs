/*
 * Records a RegistroRecebiveisDomicilioBancario row keyed by Num_rrdb. It holds an external
 * reference, an operation type and body, response and complete-body payload strings, tied to
 * Empresa_rrdb and NumPcb_rrdb.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisDomicilioBancario")]
    public interface IRegistroRecebiveisDomicilioBancario : IDataBase
    {
        [Key]
        int Num_rrdb { get; set; }
        string RefExtDomicilio_rrdb { get; set; }
        DateTime DataCad_rrdb { get; set; }
        string UsrCad_rrdb { get; set; }
        int Empresa_rrdb { get; set; }
        /// <summary>
        /// NumPcb_rrdb is a required int, whereas NumPcb_rec in IRecebidas is nullable.
        /// </summary>
        int NumPcb_rrdb { get; set; }
        string PayloadBody_rrdb { get; set; }
        string PayloadResponse_rrdb { get; set; }
        string TipoOperacao_rrdb { get; set; }
        string PayloadBodyCompleto_rrdb { get; set; }
    }
}
